/* Stand-in for Windows' user32.dll under Mono on X11 (loaded as libuser32.so): just the
 * functions ZalbeNor declares. GetSystemMetrics reads the X screen's size, SetWindowPos leaves
 * stacking to the window manager, and RegisterHotKey grabs the key on the X root window and
 * posts WM_HOTKEY to the registering window the way Mono's X11 driver posts its own messages. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <ctype.h>
#include <pthread.h>

#define WM_HOTKEY 0x312
#define MAX_HOTKEYS 16

static Display *screen_display, *hotkey_display;
static pthread_t hotkey_thread;
static struct { long hwnd; int id, modifiers, vk; KeyCode keycode; unsigned mask; int used; } hotkeys[MAX_HOTKEYS];

int GetSystemMetrics(int index) {
    if (!screen_display && !(screen_display = XOpenDisplay(NULL))) return 0;
    int screen = DefaultScreen(screen_display);
    return index == 0 ? DisplayWidth(screen_display, screen) : index == 1 ? DisplayHeight(screen_display, screen) : 0;
}

int SetWindowPos(int hwnd, int after, int x, int y, int cx, int cy, int flags) { return 1; }

/* Waits on the hotkey connection and turns each grabbed key press into a posted WM_HOTKEY. */
static void *wait_for_hotkeys(void *unused) {
    Atom post = XInternAtom(hotkey_display, "_SWF_PostMessageAtom", False);
    for (;;) {
        XEvent event;
        XNextEvent(hotkey_display, &event);
        if (event.type != KeyPress) continue;
        for (int i = 0; i < MAX_HOTKEYS; i++) {
            if (!hotkeys[i].used || hotkeys[i].keycode != event.xkey.keycode || hotkeys[i].mask != (event.xkey.state & (ShiftMask | ControlMask | Mod1Mask | Mod4Mask))) continue;
            XEvent message = {0};
            message.xclient.type = ClientMessage;
            message.xclient.window = hotkeys[i].hwnd;
            message.xclient.message_type = post;
            message.xclient.format = 32;
            message.xclient.data.l[0] = hotkeys[i].hwnd;
            message.xclient.data.l[1] = WM_HOTKEY;
            message.xclient.data.l[2] = hotkeys[i].id;
            message.xclient.data.l[3] = hotkeys[i].modifiers | (long)hotkeys[i].vk << 16;
            XSendEvent(hotkey_display, hotkeys[i].hwnd, False, NoEventMask, &message);
            XFlush(hotkey_display);
        }
    }
    return NULL;
}

int RegisterHotKey(long hwnd, int id, int modifiers, int vk) {
    if (!hotkey_display) {
        XInitThreads();
        if (!(hotkey_display = XOpenDisplay(NULL))) return 0;
        pthread_create(&hotkey_thread, NULL, wait_for_hotkeys, NULL);
    }
    /* VK_LEFT, VK_UP, VK_RIGHT and VK_DOWN (0x25..0x28) run in the same order as XK_Left..XK_Down;
     * letters and digits are their own keysyms. */
    KeySym keysym = vk >= 0x25 && vk <= 0x28 ? XK_Left + (vk - 0x25) : (KeySym)tolower(vk);
    unsigned mask = (modifiers & 1 ? Mod1Mask : 0) | (modifiers & 2 ? ControlMask : 0) | (modifiers & 4 ? ShiftMask : 0) | (modifiers & 8 ? Mod4Mask : 0);
    for (int i = 0; i < MAX_HOTKEYS; i++) {
        if (hotkeys[i].used) continue;
        hotkeys[i].hwnd = hwnd;
        hotkeys[i].id = id;
        hotkeys[i].modifiers = modifiers;
        hotkeys[i].vk = vk;
        hotkeys[i].keycode = XKeysymToKeycode(hotkey_display, keysym);
        hotkeys[i].mask = mask;
        hotkeys[i].used = 1;
        XGrabKey(hotkey_display, hotkeys[i].keycode, mask, DefaultRootWindow(hotkey_display), False, GrabModeAsync, GrabModeAsync);
        XFlush(hotkey_display);
        return 1;
    }
    return 0;
}

int UnregisterHotKey(long hwnd, int id) {
    for (int i = 0; i < MAX_HOTKEYS; i++) {
        if (!hotkeys[i].used || hotkeys[i].hwnd != hwnd || hotkeys[i].id != id) continue;
        hotkeys[i].used = 0;
        XUngrabKey(hotkey_display, hotkeys[i].keycode, hotkeys[i].mask, DefaultRootWindow(hotkey_display));
        XFlush(hotkey_display);
        return 1;
    }
    return 0;
}
