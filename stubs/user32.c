/* Stand-in for user32.dll's GetAsyncKeyState, which Linux does not have: Mono loads this library
 * as libuser32.dll.so from beside the program. It answers from the X server's key map whether the
 * key is down now, with the high bit set as Windows does. */
#include <X11/Xlib.h>
#include <X11/keysym.h>

static Display *display;

static KeySym keysym_of(int vkey)
{
    if (vkey >= 'A' && vkey <= 'Z') return XK_a + (vkey - 'A');
    if (vkey >= '0' && vkey <= '9') return XK_0 + (vkey - '0');
    switch (vkey) {
    case 0x08: return XK_BackSpace;
    case 0x09: return XK_Tab;
    case 0x0D: return XK_Return;
    case 0x10: return XK_Shift_L;
    case 0x11: return XK_Control_L;
    case 0x12: return XK_Alt_L;
    case 0x1B: return XK_Escape;
    case 0x20: return XK_space;
    }
    return NoSymbol;
}

short GetAsyncKeyState(int vkey)
{
    char keys[32];
    KeyCode code;
    if (!display) display = XOpenDisplay(NULL);
    if (!display) return 0;
    code = XKeysymToKeycode(display, keysym_of(vkey));
    if (!code) return 0;
    XQueryKeymap(display, keys);
    return (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
}
