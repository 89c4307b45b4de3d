/*
 * Stand-in for user32.dll, the Windows library that Skyline's Form1 declares as Lib "user32".
 * Only the member Skyline calls is here: GetKeyState, answered from the X server's keyboard
 * state (the DISPLAY that Skyline's window is on). Built as libuser32.so, which Mono finds for
 * Lib "user32" beside Skyline.exe or on LD_LIBRARY_PATH.
 */
#include <X11/Xlib.h>
#include <X11/keysym.h>

/* Windows virtual-key codes that have no run of consecutive keysyms, and their X keysyms. */
static const struct { int vk; KeySym sym; } named_keys[] = {
    {0x08, XK_BackSpace}, {0x09, XK_Tab}, {0x0D, XK_Return}, {0x10, XK_Shift_L},
    {0x11, XK_Control_L}, {0x12, XK_Alt_L}, {0x13, XK_Pause}, {0x14, XK_Caps_Lock},
    {0x1B, XK_Escape}, {0x20, XK_space}, {0x21, XK_Prior}, {0x22, XK_Next},
    {0x23, XK_End}, {0x24, XK_Home}, {0x25, XK_Left}, {0x26, XK_Up},
    {0x27, XK_Right}, {0x28, XK_Down}, {0x2D, XK_Insert}, {0x2E, XK_Delete},
    {0x6A, XK_KP_Multiply}, {0x6B, XK_KP_Add}, {0x6D, XK_KP_Subtract}, {0x6E, XK_KP_Decimal},
    {0x6F, XK_KP_Divide}, {0xA0, XK_Shift_L}, {0xA1, XK_Shift_R}, {0xA2, XK_Control_L},
    {0xA3, XK_Control_R}, {0xA4, XK_Alt_L}, {0xA5, XK_Alt_R},
};

static KeySym vk_to_keysym(int vk)
{
    if (vk >= 0x30 && vk <= 0x39) return XK_0 + (vk - 0x30);
    if (vk >= 0x41 && vk <= 0x5A) return XK_a + (vk - 0x41);
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + (vk - 0x60);
    if (vk >= 0x70 && vk <= 0x87) return XK_F1 + (vk - 0x70);
    for (unsigned i = 0; i < sizeof named_keys / sizeof named_keys[0]; i++)
        if (named_keys[i].vk == vk) return named_keys[i].sym;
    return NoSymbol;
}

/* The high bit is set while the key is down, as Windows sets it; 0 while it is up. */
int GetKeyState(short nVirtKey)
{
    static Display *display;
    char keys[32];
    KeySym sym = vk_to_keysym(nVirtKey & 0xFF);
    KeyCode code;

    if (display == NULL && (display = XOpenDisplay(NULL)) == NULL) return 0;
    if (sym == NoSymbol || (code = XKeysymToKeycode(display, sym)) == 0) return 0;
    XQueryKeymap(display, keys);
    return (keys[code / 8] >> (code % 8)) & 1 ? (short)0x8000 : 0;
}
