/* Stand-in for the Windows user32.dll, which is not here: the desktop that RenleNix types into.
 * SendInput writes each key event as a line ("65 down", "36 up ext") to the file named by
 * WIN32_STUB_LOG, or to standard error; one remembered foreground window; and a stand-in IME whose
 * open status each VK_KANJI key-down toggles. Built as libuser32.so for Lib "user32". */
#include <stdio.h>
#include <stdlib.h>
#include <stdarg.h>
#include <stdint.h>
#include <string.h>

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

/* Each INPUT as SendKeys.vb lays it out: type at byte 0, wVk at 4, wScan at 6, dwFlags at 8. */
int SendInput(int count, const unsigned char *inputs, int size)
{
    int i, type;
    uint16_t vk;
    uint32_t flags;
    for (i = 0; i < count; i++) {
        const unsigned char *input = inputs + (size_t)i * size;
        memcpy(&type, input, 4);
        if (type != INPUT_KEYBOARD) continue;
        memcpy(&vk, input + 4, 2);
        memcpy(&flags, input + 8, 4);
        if (vk == VK_KANJI && !(flags & KEYEVENTF_KEYUP)) ime_open = !ime_open;
        log_line("%d %s%s", vk, flags & KEYEVENTF_KEYUP ? "up" : "down",
                 flags & KEYEVENTF_EXTENDEDKEY ? " ext" : "");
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
