/*
 * Stand-in for Windows itself: the user32.dll, kernel32.dll and advapi32.dll functions that
 * MireTecTools and MitaRio declare, built with gcc into libuser32.so, libkernel32.so and
 * libadvapi32.so beside the programs. Nothing here powers off, locks or hibernates the machine.
 * Each call is appended, with its arguments, to the file named by MIRETEC_WINLOG. What the
 * functions report is read at each call from the key=value file named by MIRETEC_WINSTATE:
 *   idle_ms cursor_x cursor_y keys (virtual key codes held down, comma separated) screensaver
 *   ac_line battery_flag foreground foreground_pid rect_left rect_top rect_right rect_bottom
 * Absent keys (or an absent file) give plain defaults: no idle time, cursor 0,0, no keys, no
 * screen saver, on mains, no battery, the desktop (1) in front.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdarg.h>
#include <time.h>
#include <stdint.h>

#define DESKTOP 1

static void logcall(const char *fmt, ...)
{
    const char *path = getenv("MIRETEC_WINLOG");
    if (!path || !*path) return;
    FILE *f = fopen(path, "a");
    if (!f) return;
    va_list ap;
    va_start(ap, fmt);
    vfprintf(f, fmt, ap);
    va_end(ap);
    fputc('\n', f);
    fclose(f);
}

/* Looks key up in the state file; the value is copied into buf, or def when absent. */
static const char *state(const char *key, const char *def, char *buf, size_t len)
{
    const char *path = getenv("MIRETEC_WINSTATE");
    FILE *f = path ? fopen(path, "r") : NULL;
    char line[256];
    size_t n = strlen(key);
    snprintf(buf, len, "%s", def);
    if (!f) return buf;
    while (fgets(line, sizeof line, f)) {
        if (strncmp(line, key, n) == 0 && line[n] == '=') {
            line[strcspn(line, "\r\n")] = 0;
            snprintf(buf, len, "%s", line + n + 1);
            break;
        }
    }
    fclose(f);
    return buf;
}

static long num(const char *key, long def)
{
    char buf[64], d[32];
    snprintf(d, sizeof d, "%ld", def);
    return strtol(state(key, d, buf, sizeof buf), NULL, 10);
}

/* ---- user32 ---- */
int SendMessage(int hwnd, int msg, int wparam, int lparam)
{
    logcall("SendMessage %d %d %d %d", hwnd, msg, wparam, lparam);
    return 0;
}
int LockWorkStation(void) { logcall("LockWorkStation"); return 1; }
int ExitWindowsEx(int flags, int reason) { logcall("ExitWindowsEx %d %d", flags, reason); return 1; }
int GetDesktopWindow(void) { logcall("GetDesktopWindow"); return DESKTOP; }
int GetForegroundWindow(void) { logcall("GetForegroundWindow"); return (int)num("foreground", DESKTOP); }
int SystemParametersInfo(int action, int param, int *value, int winini)
{
    logcall("SystemParametersInfo %d %d %d", action, param, winini);
    if (value) *value = (int)num("screensaver", 0);
    return 1;
}
unsigned RegisterWindowMessage(const char *name) { logcall("RegisterWindowMessage %s", name ? name : ""); return 0xC000; }
unsigned RegisterWindowMessageA(const char *name) { return RegisterWindowMessage(name); }
unsigned RegisterWindowMessageW(const char *name) { return RegisterWindowMessage(""); }
typedef struct { int32_t left, top, right, bottom; } RECT;
int GetWindowRect(intptr_t hwnd, RECT *r)
{
    logcall("GetWindowRect %ld", (long)hwnd);
    r->left = (int32_t)num("rect_left", 0);
    r->top = (int32_t)num("rect_top", 0);
    r->right = (int32_t)num("rect_right", 0);
    r->bottom = (int32_t)num("rect_bottom", 0);
    return 1;
}
int GetWindowThreadProcessId(intptr_t hwnd, int32_t *pid)
{
    logcall("GetWindowThreadProcessId %ld", (long)hwnd);
    if (pid) *pid = (int32_t)num("foreground_pid", 0);
    return 1;
}
typedef struct { int32_t x, y; } POINT;
short GetCursorPos(POINT *p)
{
    logcall("GetCursorPos");
    p->x = (int32_t)num("cursor_x", 0);
    p->y = (int32_t)num("cursor_y", 0);
    return 1;
}
short GetAsyncKeyState(int vkey)
{
    char buf[256], *tok, *save;
    logcall("GetAsyncKeyState %d", vkey);
    state("keys", "", buf, sizeof buf);
    for (tok = strtok_r(buf, ",", &save); tok; tok = strtok_r(NULL, ",", &save)) {
        if (atoi(tok) == vkey) return (short)0x8000;
    }
    return 0;
}
typedef struct { uint32_t cbSize, dwTime; } LASTINPUTINFO;
int GetLastInputInfo(LASTINPUTINFO *lii)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC_COARSE, &ts);
    uint64_t now = (uint64_t)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
    long idle = num("idle_ms", 0);
    logcall("GetLastInputInfo idle_ms=%ld", idle);
    lii->dwTime = (uint32_t)(now - idle);
    return 1;
}

/* ---- kernel32 ---- */
intptr_t GetCurrentProcess(void) { logcall("GetCurrentProcess"); return -1; }
int SetSystemPowerState(int suspend, int force)
{
    logcall("SetSystemPowerState %d %d", suspend, force);
    return 1;
}
typedef struct {
    uint8_t acLineStatus, batteryFlag, batteryLifePercent, reserved1;
    int32_t batteryLifeTime, batteryFullLifeTime;
} SYSTEM_POWER_STATUS;
int GetSystemPowerStatus(SYSTEM_POWER_STATUS *s)
{
    logcall("GetSystemPowerStatus");
    memset(s, 0, sizeof *s);
    s->acLineStatus = (uint8_t)num("ac_line", 1);
    s->batteryFlag = (uint8_t)num("battery_flag", 128);
    s->batteryLifePercent = 255;
    s->batteryLifeTime = s->batteryFullLifeTime = -1;
    return 1;
}

/* ---- advapi32 ---- */
int OpenProcessToken(intptr_t process, int access, intptr_t *token)
{
    logcall("OpenProcessToken %ld %d", (long)process, access);
    *token = 4;
    return 1;
}
int LookupPrivilegeValue(const char *system, const char *name, int64_t *luid)
{
    logcall("LookupPrivilegeValue %s", name ? name : "");
    *luid = 19;
    return 1;
}
int LookupPrivilegeValueA(const char *system, const char *name, int64_t *luid) { return LookupPrivilegeValue(system, name, luid); }
#pragma pack(push, 1)
typedef struct { int32_t count; int64_t luid; int32_t attributes; } TOKEN_PRIVILEGES;
#pragma pack(pop)
int AdjustTokenPrivileges(intptr_t token, int disableAll, TOKEN_PRIVILEGES *state, int len, void *prev, void *retlen)
{
    logcall("AdjustTokenPrivileges %ld %d %d %ld %d %d", (long)token, disableAll, state->count, (long)state->luid, state->attributes, len);
    return 1;
}
