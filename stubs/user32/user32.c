/* Stand-in for Windows' user32.dll under Mono's X11 driver: only RegisterHotKey and UnregisterHotKey, the two
   calls FormMain makes. Built into libuser32.so beside NorneTo.exe, where Mono finds it for Lib "user32".
   A registered key is grabbed on the X root window through the stand-in's own display connection; a thread waits
   for its presses and posts each one to the window as WM_HOTKEY, in the ClientMessage form Mono's driver turns
   into a posted message (on that driver a Control.Handle is an X window id). */
#include <X11/Xlib.h>
#include <poll.h>
#include <pthread.h>

#define WM_HOTKEY 0x312
#define MAX_KEYS 16

static Display *dpy;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int watching;
static int grab_failed;
static int (*previous_handler)(Display *, XErrorEvent *);

static struct hotkey {
    int used;
    unsigned long hwnd;
    int id;
    unsigned int modifiers, vk, xmods;
    KeyCode code;
} keys[MAX_KEYS];

/* CapsLock and NumLock must not stop a hotkey, so each key is grabbed with every combination of them. */
static const unsigned int lock_masks[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };

/* Records errors of the stand-in's own display (a key another program holds); the others go to Mono's handler. */
static int on_error(Display *d, XErrorEvent *e)
{
    if (d == dpy) {
        grab_failed = 1;
        return 0;
    }
    return previous_handler ? previous_handler(d, e) : 0;
}

static void grab(struct hotkey *k, int on)
{
    unsigned int i;
    for (i = 0; i < sizeof lock_masks / sizeof lock_masks[0]; i++) {
        if (on)
            XGrabKey(dpy, k->code, k->xmods | lock_masks[i], DefaultRootWindow(dpy), False, GrabModeAsync, GrabModeAsync);
        else
            XUngrabKey(dpy, k->code, k->xmods | lock_masks[i], DefaultRootWindow(dpy));
    }
    XSync(dpy, False);
}

static void post_hotkey(struct hotkey *k)
{
    XEvent ev = { 0 };
    ev.xclient.type = ClientMessage;
    ev.xclient.window = k->hwnd;
    ev.xclient.message_type = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = (long)k->hwnd;
    ev.xclient.data.l[1] = WM_HOTKEY;
    ev.xclient.data.l[2] = k->id;
    ev.xclient.data.l[3] = (long)((k->vk << 16) | k->modifiers);
    XSendEvent(dpy, k->hwnd, False, 0, &ev);
    XFlush(dpy);
}

static void *watch(void *unused)
{
    struct pollfd p;
    XEvent ev;
    int i;

    (void)unused;
    p.fd = ConnectionNumber(dpy);
    p.events = POLLIN;
    for (;;) {
        pthread_mutex_lock(&lock);
        for (i = 0; i < MAX_KEYS && !keys[i].used; i++)
            ;
        if (i == MAX_KEYS) {
            watching = 0;
            pthread_mutex_unlock(&lock);
            return NULL;
        }
        while (XPending(dpy)) {
            XNextEvent(dpy, &ev);
            if (ev.type != KeyPress)
                continue;
            /* Ends the key's grab at once; left until the key's release, it leaves Mono's driver holding Alt down,
               and later typing is lost. */
            XUngrabKeyboard(dpy, ev.xkey.time);
            for (i = 0; i < MAX_KEYS; i++)
                if (keys[i].used && keys[i].code == ev.xkey.keycode &&
                    keys[i].xmods == (ev.xkey.state & ~(LockMask | Mod2Mask)))
                    post_hotkey(&keys[i]);
        }
        pthread_mutex_unlock(&lock);
        poll(&p, 1, 100);
    }
    return NULL;
}

int RegisterHotKey(void *hwnd, int id, unsigned int modifiers, unsigned int vk)
{
    struct hotkey *k = NULL;
    pthread_t thread;
    int i;

    pthread_mutex_lock(&lock);
    if (!dpy) {
        dpy = XOpenDisplay(NULL);
        if (dpy)
            previous_handler = XSetErrorHandler(on_error);
    }
    for (i = 0; dpy && i < MAX_KEYS && !k; i++)
        if (!keys[i].used)
            k = &keys[i];
    if (!k) {
        pthread_mutex_unlock(&lock);
        return 0;
    }
    k->hwnd = (unsigned long)hwnd;
    k->id = id;
    k->modifiers = modifiers;
    k->vk = vk;
    k->xmods = (modifiers & 1 ? Mod1Mask : 0) | (modifiers & 2 ? ControlMask : 0) |
               (modifiers & 4 ? ShiftMask : 0) | (modifiers & 8 ? Mod4Mask : 0);
    k->code = XKeysymToKeycode(dpy, vk);
    if (!k->code) {
        pthread_mutex_unlock(&lock);
        return 0;
    }
    grab_failed = 0;
    grab(k, 1);
    if (grab_failed) {
        grab(k, 0);
        pthread_mutex_unlock(&lock);
        return 0;
    }
    k->used = 1;
    if (!watching && pthread_create(&thread, NULL, watch, NULL) == 0) {
        pthread_detach(thread);
        watching = 1;
    }
    pthread_mutex_unlock(&lock);
    return 1;
}

int UnregisterHotKey(void *hwnd, int id)
{
    int i;

    pthread_mutex_lock(&lock);
    for (i = 0; i < MAX_KEYS; i++)
        if (keys[i].used && keys[i].hwnd == (unsigned long)hwnd && keys[i].id == id) {
            grab(&keys[i], 0);
            keys[i].used = 0;
        }
    pthread_mutex_unlock(&lock);
    return 1;
}
