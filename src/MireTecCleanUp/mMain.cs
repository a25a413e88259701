/*
 * Ends running processes named MireTecAgent and DorlaVan, then deletes same-named values from the
 * machine-wide Run key so neither starts at logon. Main acts only when the first argument,
 * upper-cased, equals UNINSTALLLLL; kills run before the registry step and every failure is
 * swallowed.
 */
using System;
using System.Diagnostics;
using Microsoft.Win32;

namespace MireTecCleanUp
{
    static class mMain
    {
        static void CloseAgents()
        {
            Process[] RProcs;

            try {
                RProcs = Process.GetProcessesByName("MireTecAgent");
                foreach (Process RProc in RProcs) {
                    try {
                        // The inner catch lets the loop reach the remaining processes when one
                        // kill fails, e.g. the process already exited.
                        RProc.Kill();
                    } catch (Exception Exp) {
                    }
                }
            } catch (Exception Exp) {
            }
        }

        static void CloseUI()
        {
            Process[] RProcs;

            try {
                RProcs = Process.GetProcessesByName("DorlaVan");
                foreach (Process RProc in RProcs) {
                    try {
                        RProc.Kill();
                    } catch (Exception Exp) {
                    }
                }
            } catch (Exception Exp) {
            }
        }

        static void RemoveFromRegistry()
        {
            RegistryKey RegistryMachine = null;
            RegistryKey RegistrySoftware = null;

            try {
                RegistryMachine = Registry.LocalMachine;
                // Writing under HKLM needs administrator rights; if the key is missing, OpenSubKey
                // returns null and the DeleteValue calls throw into their catches.
                RegistrySoftware = RegistryMachine.OpenSubKey(@"SOFTWARE\Microsoft\Windows\CurrentVersion\Run\", true);
                try {
                    // false suppresses the exception for an absent value, so reruns do no harm.
                    RegistrySoftware.DeleteValue(@"MireTecAgent", false);
                } catch (Exception Exp) {
                }
                try {
                    RegistrySoftware.DeleteValue(@"DorlaVan", false);
                } catch (Exception Exp) {
                }
            } catch (Exception Exp) {
            }
        }


        [STAThread]
        public static void Main(string[] Args)
        {
            string RArg;

            if (Args == null)
                return;
            if (Args.Length < 1)
                return;

            // Invariant upper-casing makes the match case-insensitive, so uninstalllll also
            // passes.
            RArg = Args[0].ToUpperInvariant();
            if (RArg != "UNINSTALLLLL")
                return;

            CloseAgents();
            CloseUI();
            RemoveFromRegistry();
        }
    }
}
