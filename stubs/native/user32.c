/*
 * Stand-in for Windows user32 (mouse_event, keybd_event, SetCursorPos) and
 * winmm (mciSendString) for running CapClick under Mono/Xvfb.
 * Mouse and keyboard input is done for real on the X display named by
 * $DISPLAY through the XTEST extension; sound commands (there is no sound
 * device) are only written to standard error, one line each.
 *
 * Build (from the repo root):
 *   gcc -shared -fPIC -O2 -Wall -o stubs/bin/libcapclick_user32.so \
 *       stubs/native/user32.c -lXtst -lX11 -lpthread
 * Map it in CapClick.exe.config:
 *   <dllmap dll="user32" target="libcapclick_user32.so"/>
 *   <dllmap dll="winmm"  target="libcapclick_user32.so"/>
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <pthread.h>
#include <X11/Xlib.h>
#include <X11/XKBlib.h>
#include <X11/keysym.h>
#include <X11/XF86keysym.h>
#include <X11/extensions/XTest.h>

#define EXPORT __attribute__((visibility("default")))

static Display *dpy;
static int open_failed_logged;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

/* Returns the display (opening it on first use) or NULL. Call with lock held. */
static Display *get_display(void)
{
    int ev, er, maj, min;
    if (dpy)
        return dpy;
    dpy = XOpenDisplay(NULL);
    if (dpy && !XTestQueryExtension(dpy, &ev, &er, &maj, &min)) {
        XCloseDisplay(dpy);
        dpy = NULL;
        if (!open_failed_logged++)
            fprintf(stderr, "user32 stand-in: display %s has no XTEST extension\n",
                    getenv("DISPLAY") ? getenv("DISPLAY") : "(unset)");
    } else if (!dpy && !open_failed_logged++) {
        fprintf(stderr, "user32 stand-in: cannot open display %s\n",
                getenv("DISPLAY") ? getenv("DISPLAY") : "(unset)");
    }
    return dpy;
}

/* ---- SetCursorPos ---------------------------------------------------- */

EXPORT int SetCursorPos(int x, int y)
{
    int ok = 0;
    pthread_mutex_lock(&lock);
    if (get_display()) {
        XTestFakeMotionEvent(dpy, DefaultScreen(dpy), x, y, CurrentTime);
        XSync(dpy, False);
        ok = 1;
    }
    pthread_mutex_unlock(&lock);
    return ok;
}

/* ---- mouse_event ----------------------------------------------------- */

#define MOUSEEVENTF_MOVE       0x0001
#define MOUSEEVENTF_LEFTDOWN   0x0002
#define MOUSEEVENTF_LEFTUP     0x0004
#define MOUSEEVENTF_RIGHTDOWN  0x0008
#define MOUSEEVENTF_RIGHTUP    0x0010
#define MOUSEEVENTF_MIDDLEDOWN 0x0020
#define MOUSEEVENTF_MIDDLEUP   0x0040
#define MOUSEEVENTF_WHEEL      0x0800
#define MOUSEEVENTF_HWHEEL     0x1000
#define MOUSEEVENTF_ABSOLUTE   0x8000

static void button(unsigned int b, Bool down)
{
    XTestFakeButtonEvent(dpy, b, down, CurrentTime);
}

/* Wheel delta: +-120 per notch; positive = up (4) / right (7). */
static void wheel(int delta, unsigned int pos, unsigned int neg)
{
    unsigned int b = delta > 0 ? pos : neg;
    int n = abs(delta) / 120;
    if (n == 0 && delta != 0)
        n = 1;
    while (n-- > 0) {
        button(b, True);
        button(b, False);
    }
}

EXPORT void mouse_event(int dwFlags, int dx, int dy, int cButtons, int dwExtraInfo)
{
    (void)dwExtraInfo;
    pthread_mutex_lock(&lock);
    if (!get_display()) {
        pthread_mutex_unlock(&lock);
        return;
    }
    if (dwFlags & MOUSEEVENTF_MOVE) {
        if (dwFlags & MOUSEEVENTF_ABSOLUTE) {
            int scr = DefaultScreen(dpy);
            long w = DisplayWidth(dpy, scr), h = DisplayHeight(dpy, scr);
            long x = ((long)(dx & 0xFFFF) * w) / 65536;
            long y = ((long)(dy & 0xFFFF) * h) / 65536;
            XTestFakeMotionEvent(dpy, scr, (int)x, (int)y, CurrentTime);
        } else {
            XTestFakeRelativeMotionEvent(dpy, dx, dy, CurrentTime);
        }
    }
    if (dwFlags & MOUSEEVENTF_LEFTDOWN)   button(1, True);
    if (dwFlags & MOUSEEVENTF_LEFTUP)     button(1, False);
    if (dwFlags & MOUSEEVENTF_RIGHTDOWN)  button(3, True);
    if (dwFlags & MOUSEEVENTF_RIGHTUP)    button(3, False);
    if (dwFlags & MOUSEEVENTF_MIDDLEDOWN) button(2, True);
    if (dwFlags & MOUSEEVENTF_MIDDLEUP)   button(2, False);
    if (dwFlags & MOUSEEVENTF_WHEEL)      wheel(cButtons, 4, 5);
    if (dwFlags & MOUSEEVENTF_HWHEEL)     wheel(cButtons, 7, 6);
    XSync(dpy, False);
    pthread_mutex_unlock(&lock);
}

/* ---- keybd_event ----------------------------------------------------- */

#define KEYEVENTF_KEYUP 0x0002

/* Windows virtual-key code -> X keysym (0 = unknown). */
static KeySym vk_to_keysym(unsigned int vk)
{
    if (vk >= 'A' && vk <= 'Z') return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9') return XK_0 + (vk - '0');
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + (vk - 0x60);   /* NumPad0-9 */
    if (vk >= 0x70 && vk <= 0x87) return XK_F1 + (vk - 0x70);     /* F1-F24 */
    switch (vk) {
    case 0x03: return XK_Cancel;
    case 0x08: return XK_BackSpace;
    case 0x09: return XK_Tab;
    case 0x0C: return XK_Clear;
    case 0x0D: return XK_Return;
    case 0x10: return XK_Shift_L;
    case 0x11: return XK_Control_L;
    case 0x12: return XK_Alt_L;
    case 0x13: return XK_Pause;
    case 0x14: return XK_Caps_Lock;
    case 0x1B: return XK_Escape;
    case 0x20: return XK_space;
    case 0x21: return XK_Prior;
    case 0x22: return XK_Next;
    case 0x23: return XK_End;
    case 0x24: return XK_Home;
    case 0x25: return XK_Left;
    case 0x26: return XK_Up;
    case 0x27: return XK_Right;
    case 0x28: return XK_Down;
    case 0x29: return XK_Select;
    case 0x2A: return XK_Print;
    case 0x2B: return XK_Execute;
    case 0x2C: return XK_Print;          /* PrintScreen */
    case 0x2D: return XK_Insert;
    case 0x2E: return XK_Delete;
    case 0x2F: return XK_Help;
    case 0x5B: return XK_Super_L;
    case 0x5C: return XK_Super_R;
    case 0x5D: return XK_Menu;           /* Apps */
    case 0x5F: return XF86XK_Sleep;
    case 0x6A: return XK_KP_Multiply;
    case 0x6B: return XK_KP_Add;
    case 0x6C: return XK_KP_Separator;
    case 0x6D: return XK_KP_Subtract;
    case 0x6E: return XK_KP_Decimal;
    case 0x6F: return XK_KP_Divide;
    case 0x90: return XK_Num_Lock;
    case 0x91: return XK_Scroll_Lock;
    case 0xA0: return XK_Shift_L;
    case 0xA1: return XK_Shift_R;
    case 0xA2: return XK_Control_L;
    case 0xA3: return XK_Control_R;
    case 0xA4: return XK_Alt_L;
    case 0xA5: return XK_Alt_R;
    case 0xAD: return XF86XK_AudioMute;
    case 0xAE: return XF86XK_AudioLowerVolume;
    case 0xAF: return XF86XK_AudioRaiseVolume;
    case 0xB0: return XF86XK_AudioNext;
    case 0xB1: return XF86XK_AudioPrev;
    case 0xB2: return XF86XK_AudioStop;
    case 0xB3: return XF86XK_AudioPlay;
    case 0xBA: return XK_semicolon;      /* Oem1 */
    case 0xBB: return XK_equal;          /* Oemplus */
    case 0xBC: return XK_comma;
    case 0xBD: return XK_minus;
    case 0xBE: return XK_period;
    case 0xBF: return XK_slash;          /* Oem2 */
    case 0xC0: return XK_grave;          /* Oem3 */
    case 0xDB: return XK_bracketleft;    /* Oem4 */
    case 0xDC: return XK_backslash;      /* Oem5 */
    case 0xDD: return XK_bracketright;   /* Oem6 */
    case 0xDE: return XK_apostrophe;     /* Oem7 */
    case 0xE2: return XK_less;           /* Oem102 */
    }
    return 0;
}

/* Keycode for a keysym; if the keymap has none (e.g. F13-F24 on some
 * layouts), bind it once to a spare keycode and keep that binding. */
static KeyCode keysym_to_keycode(KeySym ks)
{
    int min, max, per, kc, i;
    KeySym *map;
    KeyCode code = XKeysymToKeycode(dpy, ks);
    if (code)
        return code;
    XDisplayKeycodes(dpy, &min, &max);
    map = XGetKeyboardMapping(dpy, min, max - min + 1, &per);
    if (!map)
        return 0;
    for (kc = max; kc >= min && !code; kc--) {
        for (i = 0; i < per && map[(kc - min) * per + i] == NoSymbol; i++)
            ;
        if (i == per) {
            KeySym syms[2] = { ks, ks };
            XChangeKeyboardMapping(dpy, kc, 2, syms, 1);
            XSync(dpy, False);
            code = kc;
        }
    }
    XFree(map);
    return code;
}

EXPORT void keybd_event(unsigned char bVk, unsigned char bScan, int dwFlags, int dwExtraInfo)
{
    KeySym ks = vk_to_keysym(bVk);
    KeyCode code;
    (void)bScan; (void)dwExtraInfo;
    if (!ks)
        return;
    pthread_mutex_lock(&lock);
    if (get_display() && (code = keysym_to_keycode(ks)) != 0) {
        /* A NumPad digit/decimal VK means the digit, as on Windows: if Num
         * Lock is off, lock it just for this event (no key events seen). */
        unsigned int nl = 0;
        XkbStateRec st;
        if (((ks >= XK_KP_0 && ks <= XK_KP_9) || ks == XK_KP_Decimal)
            && XkbGetState(dpy, XkbUseCoreKbd, &st) == Success) {
            nl = XkbKeysymToModifiers(dpy, XK_Num_Lock);
            if (st.locked_mods & nl)
                nl = 0;
            else if (nl)
                XkbLockModifiers(dpy, XkbUseCoreKbd, nl, nl);
        }
        XTestFakeKeyEvent(dpy, code, (dwFlags & KEYEVENTF_KEYUP) ? False : True, CurrentTime);
        if (nl)
            XkbLockModifiers(dpy, XkbUseCoreKbd, nl, 0);
        XSync(dpy, False);
    }
    pthread_mutex_unlock(&lock);
}

/* ---- mciSendString (winmm) ------------------------------------------- */

EXPORT int mciSendStringA(const char *cmd, char *ret, int len, int hwnd)
{
    (void)hwnd;
    if (!cmd)
        cmd = "";
    /* open / play / stop / close are accepted for any alias; anything else
     * is logged and accepted the same way: there is nothing to play on. */
    fprintf(stderr, "mciSendString: %s\n", cmd);
    fflush(stderr);
    if (ret && len > 0)
        ret[0] = '\0';
    return 0;
}

EXPORT int mciSendString(const char *cmd, char *ret, int len, int hwnd)
{
    return mciSendStringA(cmd, ret, len, hwnd);
}
