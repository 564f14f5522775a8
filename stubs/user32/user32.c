/* Stands in for user32.dll FindWindow and SendMessage(WM_COPYDATA) on X11 under Mono's WinForms. */
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <pthread.h>
#include <string.h>
#include <stdio.h>
#include <stdint.h>
#include <fcntl.h>
#include <unistd.h>
#include <sys/mman.h>

/* COPYDATASTRUCT copies live in shared memory mapped at one fixed address in every process
   (below 2 GB, since a ClientMessage carries 32-bit values), in a ring of slots. */
#define SHM ((char *)0x30000000)
#define SLOT 4096
#define SLOTS 64
typedef struct { intptr_t dwData; int cbData; char *lpData; } COPYDATASTRUCT;

static Display *dpy;
static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;
static int (*prev)(Display *, XErrorEvent *);
static int mapped;

__attribute__((constructor)) static void map_shm(void)
{
    char path[64];
    snprintf(path, sizeof path, "/dev/shm/user32stub-%d", (int)getuid());
    int fd = open(path, O_RDWR | O_CREAT, 0600);
    if (fd < 0 || ftruncate(fd, SLOT * (SLOTS + 1)) < 0) return;
    mapped = mmap(SHM, SLOT * (SLOTS + 1), PROT_READ | PROT_WRITE, MAP_SHARED | MAP_FIXED_NOREPLACE, fd, 0) == SHM;
    close(fd);
}

/* Errors on our own connection (a window gone meanwhile) are ignored; others go to the previous handler. */
static int on_error(Display *d, XErrorEvent *e) { return d == dpy || !prev ? 0 : prev(d, e); }

static Display *lock(void)
{
    pthread_mutex_lock(&mu);
    if (!dpy) dpy = XOpenDisplay(NULL);
    if (dpy) prev = XSetErrorHandler(on_error);
    return dpy;
}

static void unlock(void)
{
    if (dpy) { XSync(dpy, False); XSetErrorHandler(prev); }
    pthread_mutex_unlock(&mu);
}

/* A form is an X window named by its title whose child is the client window: Mono's handle of the form. */
static Window find(Window w, const char *title)
{
    Window root, parent, *kids = NULL, r = 0;
    unsigned n = 0;
    char *name = NULL;
    if (XFetchName(dpy, w, &name) && name) {
        int hit = strcmp(name, title) == 0;
        XFree(name);
        if (hit && XQueryTree(dpy, w, &root, &parent, &kids, &n) && n) r = kids[0];
        if (kids) XFree(kids);
        if (hit) return r;
        kids = NULL; n = 0;
    }
    if (XQueryTree(dpy, w, &root, &parent, &kids, &n))
        for (unsigned i = 0; i < n && !r; i++) r = find(kids[i], title);
    if (kids) XFree(kids);
    return r;
}

intptr_t FindWindow(const char *cls, const char *title)
{
    Window r = 0;
    if (lock() && title) r = find(DefaultRootWindow(dpy), title);
    unlock();
    return (intptr_t)r;
}

/* Posts the message to the window the way Mono's X11 driver takes posted messages; returns 0. */
intptr_t SendMessage(intptr_t hwnd, int msg, intptr_t wParam, intptr_t lParam)
{
    if (msg == 0x4A && lParam) {
        if (!mapped) return 0;
        COPYDATASTRUCT *src = (COPYDATASTRUCT *)lParam;
        char *slot = SHM + SLOT * (1 + __sync_fetch_and_add((unsigned *)SHM, 1) % SLOTS);
        COPYDATASTRUCT *dst = (COPYDATASTRUCT *)slot;
        int len = src->cbData < 0 ? 0 : src->cbData < SLOT - 64 ? src->cbData : SLOT - 64;
        dst->dwData = src->dwData;
        dst->cbData = len;
        dst->lpData = slot + sizeof *dst;
        if (src->lpData) memcpy(dst->lpData, src->lpData, len);
        dst->lpData[len] = 0;
        lParam = (intptr_t)slot;
    }
    if (lock()) {
        XEvent e;
        memset(&e, 0, sizeof e);
        e.xclient.type = ClientMessage;
        e.xclient.window = (Window)hwnd;
        e.xclient.message_type = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
        e.xclient.format = 32;
        e.xclient.data.l[0] = hwnd;
        e.xclient.data.l[1] = msg;
        e.xclient.data.l[2] = wParam;
        e.xclient.data.l[3] = lParam;
        XSendEvent(dpy, (Window)hwnd, False, 0, &e);
    }
    unlock();
    return 0;
}
