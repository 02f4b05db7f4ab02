/* Stand-in for the three user32 calls the program declares, answered by the X server through Xlib.
 * A handle is an X window id; 0 (what Mono's Process.MainWindowHandle always gives) is the root
 * window, so a game window stands for the whole screen. Built as libuser32.so, which Mono loads
 * for "user32". */
#include <stdint.h>
#include <X11/Xlib.h>

typedef struct { int32_t Left, Top, Right, Bottom; } RECT;
typedef struct { int32_t X, Y; } POINTAPI;

static Display *display;

static Window window_of(intptr_t hWnd)
{
    if (!display)
        display = XOpenDisplay(NULL);
    return hWnd == 0 ? DefaultRootWindow(display) : (Window)hWnd;
}

int GetClientRect(intptr_t hWnd, RECT *lpRect)
{
    Window window = window_of(hWnd);
    XWindowAttributes attributes;
    if (!XGetWindowAttributes(display, window, &attributes))
        return 0;
    lpRect->Left = 0;
    lpRect->Top = 0;
    lpRect->Right = attributes.width;
    lpRect->Bottom = attributes.height;
    return 1;
}

int64_t ClientToScreen(intptr_t hwnd, POINTAPI *lpPoint)
{
    Window window = window_of(hwnd), child;
    int x, y;
    if (!XTranslateCoordinates(display, window, DefaultRootWindow(display), lpPoint->X, lpPoint->Y, &x, &y, &child))
        return 0;
    lpPoint->X = x;
    lpPoint->Y = y;
    return 1;
}

int GetWindowRect(intptr_t hWnd, RECT *lpRect)
{
    POINTAPI origin = { 0, 0 };
    if (!GetClientRect(hWnd, lpRect) || !ClientToScreen(hWnd, &origin))
        return 0;
    lpRect->Left += origin.X;
    lpRect->Top += origin.Y;
    lpRect->Right += origin.X;
    lpRect->Bottom += origin.Y;
    return 1;
}
