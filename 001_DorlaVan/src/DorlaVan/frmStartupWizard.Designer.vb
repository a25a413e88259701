Namespace DorlaVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartupWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    End Sub
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbInfo1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbInfo2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents gbWeekdays As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lbNight1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbEvening1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbAfternoon1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbMorning1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbOften1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbRarely1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbRarely2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbOften2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents gbWeekends As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents chk114 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk113 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk112 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk111 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk104 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk103 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk102 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk101 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk214 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk213 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk212 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk211 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk204 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk203 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk202 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk201 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkUseMireTecScreenSaver As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkSendAnonymousStatistics As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
