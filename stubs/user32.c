/*
 * Stand-in for the Windows DLL user32 under X11: only the three functions that form1 calls.
 * The build compiles it into libuser32.so beside MOUSE.exe, where Mono finds "user32".
 * It opens its own connection to the display named by DISPLAY.
 */
#include <X11/Xlib.h>

typedef struct { int x, y; } POINTAPI;

static Display *display(void)
{
    static Display *d;
    if (!d)
        d = XOpenDisplay(NULL);
    return d;
}

/* The pointer's place on the screen and the state of its buttons. */
static unsigned int query_pointer(int *x, int *y)
{
    Window root, child;
    int wx, wy;
    unsigned int mask = 0;
    XQueryPointer(display(), DefaultRootWindow(display()), &root, &child, x, y, &wx, &wy, &mask);
    return mask;
}

int GetCursorPos(POINTAPI *point)
{
    query_pointer(&point->x, &point->y);
    return 1;
}

/* Under Mono's X11 driver a control's Handle is the X window of its client area. */
int ScreenToClient(int hwnd, POINTAPI *point)
{
    Window child;
    return XTranslateCoordinates(display(), DefaultRootWindow(display()), (Window)(unsigned int)hwnd,
                                 point->x, point->y, &point->x, &point->y, &child);
}

/* Virtual keys 1, 2 and 4 are the left, right and middle buttons. As on Windows, a key that
 * is down comes back with its high bits set (0xFF80); one that is up comes back as 0. */
short GetKeyState(int vk)
{
    int x, y;
    unsigned int mask = query_pointer(&x, &y);
    unsigned int button = vk == 1 ? Button1Mask : vk == 2 ? Button3Mask : vk == 4 ? Button2Mask : 0;
    return (mask & button) ? (short)0xFF80 : 0;
}
