/* Stand-in for the Windows user32.dll, which is not here: the desktop that RenleNix types into.
 * SendInput writes each key event as a line ("65 down", "36 up ext") to the file named by
 * WIN32_STUB_LOG, or to standard error; one remembered foreground window; and a stand-in IME whose
 * open status each VK_KANJI key-down toggles. Built as libuser32.so for Lib "user32". */
#include <stdio.h>
#include <stdlib.h>
#include <stdarg.h>
#include <stdint.h>

#define INPUT_KEYBOARD 1
#define KEYEVENTF_EXTENDEDKEY 0x1
#define KEYEVENTF_KEYUP 0x2
#define VK_KANJI 0x19
#define WM_IME_CONTROL 0x283
#define IMC_GETCONVERSIONMODE 1
#define IMC_GETOPENSTATUS 5

/* At first another program's window is in front. */
static intptr_t foreground = 0x10010;
static int ime_open = 0;

static void log_line(const char *format, ...)
{
    const char *path = getenv("WIN32_STUB_LOG");
    FILE *f = path ? fopen(path, "a") : stderr;
    va_list args;
    if (!f) return;
    va_start(args, format);
    vfprintf(f, format, args);
    va_end(args);
    fputc('\n', f);
    if (f != stderr) fclose(f);
}

/* INPUT as Windows lays it out, in a 32-bit or a 64-bit process alike. */
typedef struct { int32_t dx, dy; uint32_t mouseData, dwFlags, time; uintptr_t dwExtraInfo; } MOUSEINPUT;
typedef struct { uint16_t wVk, wScan; uint32_t dwFlags, time; uintptr_t dwExtraInfo; } KEYBDINPUT;
typedef struct { uint32_t uMsg; uint16_t wParamL, wParamH; } HARDWAREINPUT;
typedef struct { uint32_t type; union { MOUSEINPUT mi; KEYBDINPUT ki; HARDWAREINPUT hi; } u; } INPUT;

/* Like Windows, sends nothing unless size is the size of an INPUT. */
int SendInput(int count, const INPUT *inputs, int size)
{
    int i;
    if (size != (int)sizeof(INPUT)) {
        log_line("SendInput refused: size %d", size);
        return 0;
    }
    for (i = 0; i < count; i++) {
        const KEYBDINPUT *ki = &inputs[i].u.ki;
        if (inputs[i].type != INPUT_KEYBOARD) continue;
        if (ki->wVk == VK_KANJI && !(ki->dwFlags & KEYEVENTF_KEYUP)) ime_open = !ime_open;
        log_line("%d %s%s", ki->wVk, ki->dwFlags & KEYEVENTF_KEYUP ? "up" : "down",
                 ki->dwFlags & KEYEVENTF_EXTENDEDKEY ? " ext" : "");
    }
    return count;
}

int MapVirtualKey(int code, int type) { return 0; }

intptr_t GetMessageExtraInfo(void) { return 0; }

intptr_t GetForegroundWindow(void) { return foreground; }

int SetForegroundWindow(intptr_t window)
{
    foreground = window;
    log_line("foreground %ld", (long)window);
    return 1;
}

/* Every window has a thread of its own, named after the window. */
int GetWindowThreadProcessId(intptr_t window, int *process_id)
{
    return window ? (int)(window & 0x7fffffff) | 1 : 0;
}

int AttachThreadInput(int attach, int attach_to, int flag)
{
    log_line("attach %d %d %d", attach, attach_to, flag);
    return 1;
}

/* The IME window answers WM_IME_CONTROL: its open status, and IME_CMODE_NATIVE (1) as the
 * conversion mode while it is open. */
int SendMessageA(int window, int message, int wparam, int *lparam)
{
    if (!window || message != WM_IME_CONTROL) return 0;
    if (wparam == IMC_GETOPENSTATUS || wparam == IMC_GETCONVERSIONMODE) return ime_open;
    return 0;
}
