/* Stand-in for ShowWindow of Windows' User32.dll, over Xlib, for systems other than Windows.
   SW_SHOWMINIMIZED (2) asks the window manager to iconify the window's top-level window. */
#include <X11/Xlib.h>

int ShowWindow(Window hWnd, int nCmdShow)
{
    Display *display = XOpenDisplay(NULL);
    Atom wmState = XInternAtom(display, "WM_STATE", False), type;
    Window root, parent, *children;
    unsigned int count;
    int format;
    unsigned long items, left;
    unsigned char *data = NULL;
    XWindowAttributes attributes;
    /* The top-level window is the one that the window manager gives WM_STATE. */
    while (XGetWindowProperty(display, hWnd, wmState, 0, 0, False, AnyPropertyType, &type, &format, &items, &left, &data) == Success
           && type == None && XQueryTree(display, hWnd, &root, &parent, &children, &count) && parent != root) {
        XFree(children);
        hWnd = parent;
    }
    if (data)
        XFree(data);
    XGetWindowAttributes(display, hWnd, &attributes);
    if (nCmdShow == 2)
        XIconifyWindow(display, hWnd, DefaultScreen(display));
    XCloseDisplay(display);
    return attributes.map_state == IsViewable;
}
