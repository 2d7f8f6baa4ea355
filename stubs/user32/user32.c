/* Stand-in for the Windows DLL user32 (not to be had here): only GetAsyncKeyState, which
 * MainFrm's KeyStateChecker calls for the Print Screen key. Built as libuser32.so beside
 * QSULite.exe, where Mono looks for "user32" first. It answers from the X server's keyboard
 * state: nonzero while the Print key is down, else 0. */
#include <X11/Xlib.h>
#include <X11/keysym.h>

#define VK_SNAPSHOT 0x2C

short GetAsyncKeyState(int vKey)
{
    static Display *display;
    char keys[32];
    KeyCode code;

    if (vKey != VK_SNAPSHOT)
        return 0;
    if (!display && !(display = XOpenDisplay(NULL)))
        return 0;
    code = XKeysymToKeycode(display, XK_Print);
    XQueryKeymap(display, keys);
    return code && (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
}
