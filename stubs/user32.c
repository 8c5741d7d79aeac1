/* Stand-in for the Windows DLL user32, which this machine lacks: only GetAsyncKeyState, the one
   call Form1 makes. It reads the key's real state from the X server. Build:
   gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c -lX11 */
#include <X11/Xlib.h>
#include <X11/keysym.h>

static KeySym keysym_of(int vkey)
{
    if (vkey >= 0x70 && vkey <= 0x7B) return XK_F1 + (vkey - 0x70); /* F1 to F12 */
    if (vkey == 0x2C) return XK_Print;
    if (vkey == 0x1B) return XK_Escape;
    return NoSymbol;
}

int GetAsyncKeyState(int vkey)
{
    static Display *display;
    char keys[32];
    KeySym keysym = keysym_of(vkey);
    KeyCode code;

    if (keysym == NoSymbol) return 0;
    if (!display && !(display = XOpenDisplay(NULL))) return 0;
    code = XKeysymToKeycode(display, keysym);
    XQueryKeymap(display, keys);
    return code && (keys[code / 8] & (1 << (code % 8))) ? 0x8000 : 0;
}
