/*
 * Stand-in for Windows' window manager (user32.dll), built as libuser32.so for Mono.
 * It keeps one foreground window handle, standing for the other program's window, owned by
 * the other program's thread; any other window is the calling thread's own. GetFocus gives
 * the focused window only to a thread whose input is attached to that thread. It records
 * what the focused window receives, one line per event, on standard output or
 * appended to the file named by the environment variable USER32_LOG.
 */
#include <iconv.h>
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <sys/syscall.h>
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

#define OTHER_THREAD 0x7FFF0001

static intptr_t foreground = 0x10010;
static int attached = 0;   /* the thread whose input is attached to OTHER_THREAD */

static int this_thread(void)
{
    return (int)syscall(SYS_gettid);
}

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
    return attached == this_thread() ? foreground : 0;
}

int GetWindowThreadProcessId(intptr_t hwnd, int *process_id)
{
    int other = hwnd == foreground;
    if (process_id)
        *process_id = (int)getpid();
    return other ? OTHER_THREAD : this_thread();
}

/* Fails, as on Windows, for a thread that is not one of this process's. */
int AttachThreadInput(int attach, int attach_to, int do_attach)
{
    char task[64];
    snprintf(task, sizeof task, "/proc/self/task/%d", attach);
    if (attach_to != OTHER_THREAD || access(task, F_OK) != 0)
        return 0;
    if (do_attach)
        attached = attach;
    else if (attached == attach)
        attached = 0;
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
    (void)lparam;
    if (msg != WM_IME_CHAR || hwnd == 0)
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
