/*
 * Stand-in for the three functions of the Windows user32 library that ArchiveToolGUI's drag out of
 * the list calls (WindowsAPI.NativeMethods), over X11. Built as libuser32.so beside
 * ArchiveToolGUI.exe, where Mono finds it. A window handle is the X window id.
 */
#include <stdint.h>
#include <stdlib.h>
#include <X11/Xlib.h>

static Display *display(void)
{
    static Display *d;
    if (!d) d = XOpenDisplay(NULL);
    return d;
}

/* High bit set while the mouse button (VK_LBUTTON 1, VK_RBUTTON 2) is down. */
short GetKeyState(int nVirtKey)
{
    Display *d = display();
    Window root, child;
    int rx, ry, wx, wy;
    unsigned int mask = 0;
    if (!d) return 0;
    XQueryPointer(d, DefaultRootWindow(d), &root, &child, &rx, &ry, &wx, &wy, &mask);
    if ((nVirtKey == 1 && (mask & Button1Mask)) || (nVirtKey == 2 && (mask & Button3Mask)))
        return (short)0x8000;
    return 0;
}

/* The top-level window that holds the input focus: the focus window or its ancestor just below
 * the root. Where the focus follows the pointer, that is the window under the pointer. */
intptr_t GetForegroundWindow(void)
{
    Display *d = display();
    Window focus = None, root, parent, *children;
    unsigned int n;
    int revert, rx, ry, wx, wy;
    unsigned int mask;
    if (!d) return 0;
    XGetInputFocus(d, &focus, &revert);
    if (focus == PointerRoot)
        XQueryPointer(d, DefaultRootWindow(d), &root, &focus, &rx, &ry, &wx, &wy, &mask);
    while (focus != None && XQueryTree(d, focus, &root, &parent, &children, &n)) {
        if (children) XFree(children);
        if (parent == root) break;
        focus = parent;
    }
    return focus == None || focus == PointerRoot ? 0 : (intptr_t)focus;
}

/* Gives the window's title (at most nMaxCount - 1 characters) and returns its length, 0 when it
 * has none. The VB declaration takes lpString as <Out()> ByVal String, which comes out as an out
 * parameter: Mono passes the address of a string pointer and frees the UTF-16 copy set there. */
int GetWindowTextW(intptr_t hWindow, uint16_t **lpString, int nMaxCount)
{
    Display *d = display();
    char *name = NULL;
    int n = 0;
    if (!d || !hWindow || nMaxCount <= 0 || !XFetchName(d, (Window)hWindow, &name) || !name) return 0;
    *lpString = malloc(nMaxCount * sizeof(uint16_t));
    for (; name[n] && n < nMaxCount - 1; n++) (*lpString)[n] = (unsigned char)name[n];
    (*lpString)[n] = 0;
    XFree(name);
    return n;
}
