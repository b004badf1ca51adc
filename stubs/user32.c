/* Stand-in for Windows' user32.dll on Linux/X11, loaded by Mono as libuser32.so from the
   program's folder. RegisterHotKey grabs the Print Screen key (vk 44) on the root window with the
   modifiers given; while the grab holds, each press reaches the registering window as WM_HOTKEY
   (posted through Mono's _SWF_PostMessageAtom ClientMessage) with wParam = id. GetForegroundWindow
   and GetWindowRect answer from X11: the top-level window that held the focus when the last Print
   Screen press arrived, while it is still visible, else the focused top-level window (where it is
   hidden, the topmost visible one), and its rectangle on the screen (the whole screen for window
   0). */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <pthread.h>
#include <unistd.h>

#define WM_HOTKEY 0x312
#define VK_SNAPSHOT 44
#define MAX_HOTKEYS 16

typedef struct { unsigned long hwnd; int id; unsigned int mods; int state; } HotKey; /* state: 0 free, 1 to grab, 2 grabbed, 3 to ungrab */

static HotKey hotkeys[MAX_HOTKEYS];
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_t thread;
static int started;
static volatile Window pressed; /* the focused top-level window at the last press */

static unsigned int x_modifiers(int fsModifiers) {
    return (fsModifiers & 1 ? Mod1Mask : 0) | (fsModifiers & 2 ? ControlMask : 0) |
           (fsModifiers & 4 ? ShiftMask : 0) | (fsModifiers & 8 ? Mod4Mask : 0);
}

/* The grabs hold with or without Caps Lock and Num Lock. */
static void grab(Display *dpy, unsigned int mods, int on) {
    static const unsigned int locks[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };
    KeyCode key = XKeysymToKeycode(dpy, XK_Print);
    for (int i = 0; i < 4; i++) {
        if (on) XGrabKey(dpy, key, mods | locks[i], DefaultRootWindow(dpy), True, GrabModeAsync, GrabModeAsync);
        else XUngrabKey(dpy, key, mods | locks[i], DefaultRootWindow(dpy));
    }
}

/* The top-level window (a child of the root) that holds the input focus, or 0. */
static Window focused(Display *dpy) {
    Window focus = 0, root, parent, *children;
    unsigned int n;
    int revert;
    XGetInputFocus(dpy, &focus, &revert);
    if (focus == PointerRoot || focus == DefaultRootWindow(dpy)) focus = 0;
    while (focus && XQueryTree(dpy, focus, &root, &parent, &children, &n)) {
        if (children) XFree(children);
        if (parent == root) break;
        focus = parent;
    }
    return focus;
}

static void post_hotkey(Display *dpy, HotKey *hk) {
    XEvent ev = { 0 };
    ev.xclient.type = ClientMessage;
    ev.xclient.window = hk->hwnd;
    ev.xclient.message_type = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = hk->hwnd;
    ev.xclient.data.l[1] = WM_HOTKEY;
    ev.xclient.data.l[2] = hk->id;
    ev.xclient.data.l[3] = (VK_SNAPSHOT << 16) | 0;
    XSendEvent(dpy, hk->hwnd, False, NoEventMask, &ev);
}

/* The library's own connection and thread: it makes the grabs that the calls ask for and turns
   the presses into WM_HOTKEY. */
static void *listen_keys(void *unused) {
    Display *dpy = XOpenDisplay(NULL);
    if (!dpy) return NULL;
    pthread_detach(pthread_self());
    for (;;) {
        pthread_mutex_lock(&lock);
        for (int i = 0; i < MAX_HOTKEYS; i++) {
            if (hotkeys[i].state == 1) { grab(dpy, hotkeys[i].mods, 1); hotkeys[i].state = 2; }
            if (hotkeys[i].state == 3) { grab(dpy, hotkeys[i].mods, 0); hotkeys[i].state = 0; }
        }
        while (XPending(dpy)) {
            XEvent ev;
            XNextEvent(dpy, &ev);
            if (ev.type != KeyPress) continue;
            unsigned int mods = ev.xkey.state & (ShiftMask | ControlMask | Mod1Mask | Mod4Mask);
            pressed = focused(dpy);
            for (int i = 0; i < MAX_HOTKEYS; i++)
                if (hotkeys[i].state == 2 && hotkeys[i].mods == mods) post_hotkey(dpy, &hotkeys[i]);
        }
        XFlush(dpy);
        int active = 0;
        for (int i = 0; i < MAX_HOTKEYS; i++) active |= hotkeys[i].state != 0;
        if (!active) break;
        pthread_mutex_unlock(&lock);
        usleep(10000);
    }
    /* No hotkey is left: the thread ends, and the next RegisterHotKey starts another. */
    started = 0;
    XCloseDisplay(dpy);
    pthread_mutex_unlock(&lock);
    return NULL;
}

int RegisterHotKey(void *hwnd, int id, int fsModifiers, int vk) {
    int done = 0;
    if (vk != VK_SNAPSHOT) return 0;
    pthread_mutex_lock(&lock);
    if (!started) {
        XInitThreads();
        started = pthread_create(&thread, NULL, listen_keys, NULL) == 0;
    }
    for (int i = 0; i < MAX_HOTKEYS && !done; i++)
        if (hotkeys[i].state == 0) {
            hotkeys[i] = (HotKey){ (unsigned long)hwnd, id, x_modifiers(fsModifiers), 1 };
            done = 1;
        }
    pthread_mutex_unlock(&lock);
    return done;
}

int UnregisterHotKey(void *hwnd, int id) {
    int done = 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAX_HOTKEYS; i++)
        if (hotkeys[i].hwnd == (unsigned long)hwnd && hotkeys[i].id == id && (hotkeys[i].state == 1 || hotkeys[i].state == 2)) {
            hotkeys[i].state = hotkeys[i].state == 2 ? 3 : 0;
            done = 1;
        }
    pthread_mutex_unlock(&lock);
    return done;
}

static int viewable(Display *dpy, Window w) {
    XWindowAttributes attr;
    return XGetWindowAttributes(dpy, w, &attr) && attr.map_state == IsViewable && !attr.override_redirect &&
           attr.width > 1 && attr.height > 1;
}

/* The window that was focused at the last Print Screen press, while it is visible: the program's
   own hidden window, which Mono maps for a moment, never becomes the foreground window, as on
   Windows. Else the focused top-level window; where that is hidden, the topmost visible one, as
   Windows hands the activation on; 0 where there is none. */
void *GetForegroundWindow(void) {
    Display *dpy = XOpenDisplay(NULL);
    Window focus = pressed, root, parent, *children;
    unsigned int n;
    if (!dpy) return 0;
    if (!focus || !viewable(dpy, focus)) focus = focused(dpy);
    if (focus && !viewable(dpy, focus) && XQueryTree(dpy, DefaultRootWindow(dpy), &root, &parent, &children, &n)) {
        for (focus = 0; n > 0 && !focus; n--)
            if (viewable(dpy, children[n - 1])) focus = children[n - 1];
        if (children) XFree(children);
    }
    XCloseDisplay(dpy);
    return (void *)focus;
}

int GetWindowRect(void *hwnd, int *rect) {
    Display *dpy = XOpenDisplay(NULL);
    XWindowAttributes attr;
    Window child;
    int x = 0, y = 0;
    if (!dpy) return 0;
    Window w = hwnd ? (Window)hwnd : DefaultRootWindow(dpy);
    int ok = XGetWindowAttributes(dpy, w, &attr) &&
             XTranslateCoordinates(dpy, w, DefaultRootWindow(dpy), 0, 0, &x, &y, &child);
    if (ok) { rect[0] = x; rect[1] = y; rect[2] = x + attr.width; rect[3] = y + attr.height; }
    XCloseDisplay(dpy);
    return ok;
}
