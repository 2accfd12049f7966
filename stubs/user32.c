/* Stand-in for the Windows DLL user32 (not to be had here): GetKeyState reads the Caps Lock and
 * Num Lock state from the X server; SetWindowPos is a plain stand-in for the window manager and
 * only answers success. Built into libuser32.so, found beside the assembly that declares them. */
#include <X11/Xlib.h>
#include <X11/XKBlib.h>
#include <X11/keysym.h>

#define VK_CAPITAL 0x14
#define VK_NUMLOCK 0x90

/* 1 when the lock key is on, 0 when it is off, as the low bit of the Windows call. */
int GetKeyState(int nVirtKey)
{
    static Display *display;
    XkbStateRec state;
    unsigned int mask;
    if (!display)
        display = XOpenDisplay(NULL);
    if (!display)
        return 0;
    if (nVirtKey == VK_CAPITAL)
        mask = LockMask;
    else if (nVirtKey == VK_NUMLOCK)
        mask = XkbKeysymToModifiers(display, XK_Num_Lock);
    else
        return 0;
    if (XkbGetState(display, XkbUseCoreKbd, &state) != Success)
        return 0;
    return (state.locked_mods & mask) ? 1 : 0;
}

int SetWindowPos(int hwnd, int hWndInsertAfter, int x, int y, int cx, int cy, int wFlags)
{
    return 1;
}
