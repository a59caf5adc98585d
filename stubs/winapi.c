/* Stand-in for the user32 and kernel32 functions that Module1_PrintSet declares. Windows is not
   here: the build makes this file into libuser32.so and libkernel32.so beside Analog1.exe so that
   Mono finds the declared calls. The thread id is the real one, a hook procedure is kept until it
   is unhooked, and the window calls change nothing. */
#define _GNU_SOURCE
#include <unistd.h>
#include <sys/syscall.h>

typedef int (*HookProc)(int, int, int);
static HookProc hooks[16];

int GetCurrentThreadId(void) { return (int)syscall(SYS_gettid); }

int SetWindowsHookExA(int idHook, HookProc lpfn, int hmod, int dwThreadId)
{
    for (int i = 0; i < 16; i++)
        if (!hooks[i]) { hooks[i] = lpfn; return i + 1; }
    return 0;
}

int UnhookWindowsHookEx(int hHook)
{
    if (hHook < 1 || hHook > 16 || !hooks[hHook - 1]) return 0;
    hooks[hHook - 1] = 0;
    return 1;
}

int GetWindowLongA(int hwnd, int nIndex) { return 0; }
int GetWindowRect(int hwnd, void *lpRect) { return 0; }
int SetWindowPos(int hwnd, int after, int x, int y, int cx, int cy, int flags) { return 0; }
