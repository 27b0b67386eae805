/*
 * Stand-in for Windows' window manager (user32.dll), built as libuser32.so for Mono.
 * It keeps one foreground window handle, standing for the other program's window, and
 * records what the focused window receives, one line per event, on standard output or
 * appended to the file named by the environment variable USER32_LOG.
 */
#include <iconv.h>
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

#define WM_IME_CHAR 0x286
#define INPUT_KEYBOARD 1
#define KEYEVENTF_KEYUP 0x2

typedef struct {
    uint16_t wVk;
    uint16_t wScan;
    uint32_t dwFlags;
    uint32_t time;
    uintptr_t dwExtraInfo;
} KEYBDINPUT;

typedef struct {
    uint32_t type;
    KEYBDINPUT ki;
} INPUT;

static intptr_t foreground = 0x10010;

static void record(const char *format, ...)
{
    const char *path = getenv("USER32_LOG");
    FILE *out = path ? fopen(path, "a") : stdout;
    va_list args;
    if (!out)
        return;
    va_start(args, format);
    vfprintf(out, format, args);
    va_end(args);
    fputc('\n', out);
    if (path)
        fclose(out);
    else
        fflush(out);
}

intptr_t GetForegroundWindow(void)
{
    return foreground;
}

int SetForegroundWindow(intptr_t hwnd)
{
    foreground = hwnd;
    record("SetForegroundWindow %#lx", (long)hwnd);
    return 1;
}

intptr_t GetFocus(void)
{
    return foreground;
}

int GetWindowThreadProcessId(intptr_t hwnd, int *process_id)
{
    (void)hwnd;
    if (process_id)
        *process_id = (int)getpid();
    return (int)getpid();
}

int AttachThreadInput(int attach, int attach_to, int do_attach)
{
    (void)attach; (void)attach_to; (void)do_attach;
    return 1;
}

int AnimateWindow(intptr_t hwnd, int time, int flags)
{
    (void)hwnd; (void)time; (void)flags;
    return 1;
}

/* The Shift_JIS code in wParam's low word (one byte, or lead and trail byte) is written as UTF-8. */
int SendMessageA(int hwnd, unsigned int msg, int wparam, int lparam)
{
    unsigned int code = (unsigned int)wparam & 0xFFFF;
    char sjis[2], utf8[8] = {0};
    char *in = sjis, *out = utf8;
    size_t in_left = 0, out_left = sizeof utf8 - 1;
    iconv_t cd;
    (void)hwnd; (void)lparam;
    if (msg != WM_IME_CHAR)
        return 0;
    if (code > 0xFF)
        sjis[in_left++] = (char)(code >> 8);
    sjis[in_left++] = (char)code;
    cd = iconv_open("UTF-8", "CP932");
    if (cd != (iconv_t)-1) {
        iconv(cd, &in, &in_left, &out, &out_left);
        iconv_close(cd);
    }
    record("WM_IME_CHAR %s", utf8);
    return 0;
}

/* Each record is cbSize bytes long, so the caller's layout decides the stride. */
unsigned int SendInput(unsigned int count, const void *inputs, int size)
{
    unsigned int i;
    for (i = 0; i < count; i++) {
        const INPUT *input = (const INPUT *)((const char *)inputs + (size_t)i * size);
        if (input->type == INPUT_KEYBOARD)
            record("SendInput %#x %s", input->ki.wVk,
                   input->ki.dwFlags & KEYEVENTF_KEYUP ? "up" : "down");
    }
    return count;
}
