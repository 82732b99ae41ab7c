/* Stand-in for the Windows taskbar that the forms reach through user32.dll under Mono:
   windows Shell_TrayWnd, its Button, TrayNotifyWnd and TrayClockWClass, found by class
   name; each change of their state prints one line. DestroyIcon frees the icons that
   shell32.c hands out. Built into libuser32.so beside the exe, where Mono's P/Invoke
   finds it. */
#include <stdio.h>
#include <string.h>
#include <stdint.h>

#define WM_LBUTTONDOWN 0x201
#define WM_LBUTTONUP 0x202

enum { NONE, TASKBAR, START_BUTTON, NOTIFY_AREA, CLOCK, WINDOWS };
static const char *names[WINDOWS] = { "", "taskbar", "Start button", "notification area", "clock" };
static char start_text[256] = "start";

static void report(const char *what)
{
    printf("%s\n", what);
    fflush(stdout);
}

intptr_t FindWindowA(const char *lpClassName, const char *lpWindowName)
{
    return lpClassName && strcmp(lpClassName, "Shell_TrayWnd") == 0 ? TASKBAR : NONE;
}

intptr_t FindWindowExA(intptr_t hWndParent, intptr_t hWndChildAfter, const char *lpszClass, const char *lpszWindow)
{
    if (lpszClass == NULL || hWndChildAfter != NONE)
        return NONE;
    if (hWndParent == TASKBAR && strcmp(lpszClass, "Button") == 0)
        return START_BUTTON;
    if (hWndParent == TASKBAR && strcmp(lpszClass, "TrayNotifyWnd") == 0)
        return NOTIFY_AREA;
    if (hWndParent == NOTIFY_AREA && strcmp(lpszClass, "TrayClockWClass") == 0)
        return CLOCK;
    return NONE;
}

intptr_t ShowWindow(intptr_t hWnd, int nCmdShow)
{
    char line[64];
    if (hWnd <= NONE || hWnd >= WINDOWS)
        return 0;
    snprintf(line, sizeof line, "%s %s", names[hWnd], nCmdShow == 0 ? "hidden" : "shown");
    report(line);
    return 1;
}

int EnableWindow(intptr_t hWnd, int bEnable)
{
    char line[64];
    if (hWnd <= NONE || hWnd >= WINDOWS)
        return 0;
    snprintf(line, sizeof line, "%s %s", names[hWnd], bEnable ? "enabled" : "disabled");
    report(line);
    return 1;
}

int SetWindowTextA(intptr_t hWnd, const char *lpString)
{
    char line[300];
    if (hWnd != START_BUTTON || lpString == NULL)
        return 0;
    snprintf(start_text, sizeof start_text, "%s", lpString);
    snprintf(line, sizeof line, "Start button text set to %s", start_text);
    report(line);
    return 1;
}

int GetWindowTextA(intptr_t hWnd, char *lpString, int nMaxCount)
{
    if (hWnd != START_BUTTON || lpString == NULL || nMaxCount <= 0)
        return 0;
    snprintf(lpString, nMaxCount, "%s", start_text);
    return (int)strlen(lpString);
}

/* libgdiplus; under Mono an HICON is a GDI+ image (see shell32.c). */
extern int GdipDisposeImage(void *image);

int DestroyIcon(void *hIcon)
{
    return hIcon != NULL && GdipDisposeImage(hIcon) == 0;
}

int SendMessageA(intptr_t hWnd, int wMsg, int wParam, int lParam)
{
    if (hWnd == START_BUTTON && wMsg == WM_LBUTTONDOWN)
        report("Start button pressed");
    else if (hWnd == START_BUTTON && wMsg == WM_LBUTTONUP)
        report("Start menu popped up");
    return 0;
}
