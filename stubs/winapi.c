/*
 * Stand-in for the Windows DLLs (user32, gdi32, winmm, kernel32) that the program and its plugins
 * call. It is not Windows: it holds only the functions the code declares, doing what this machine
 * can do of their work under Mono on X11.
 *  - UpdateLayeredWindow paints the GpBitmap selected into hdcSrc onto the X11 window hwnd,
 *    alpha blended over a plain background, and paints it again when the window is exposed.
 *  - SetWindowsHookEx / UnhookWindowsHookEx / CallNextHookEx keep one low-level mouse hook and
 *    hand it pointer moves, seen at each UpdateLayeredWindow call.
 *  - SelectObject / DeleteObject remember the bitmap of a DC and free a GpBitmap.
 *  - timeGetTime and mciSendStringA (open, play, stop, close of an alias; no sound device).
 *  - GetModuleHandle.
 * Built by the start command and .ci/run (make -C stubs); the *.config files beside it map the
 * DLL names to this library.
 */
#define _GNU_SOURCE
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <dlfcn.h>
#include <pthread.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>
#include <unistd.h>

#define BACKGROUND 0x404040
#define WM_MOUSEMOVE 0x200

typedef struct { int x, y; } POINT;
typedef struct { int cx, cy; } SIZE;
typedef int (*HOOKPROC)(int nCode, intptr_t wParam, intptr_t lParam);

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

/* ---- gdi32 ---- */

typedef struct { unsigned Width, Height; int Stride, PixelFormat; void *Scan0; uintptr_t Reserved; } GpBitmapData;
typedef struct { int X, Y, Width, Height; } GpRect;

static int (*gdipLockBits)(void *, GpRect *, int, int, GpBitmapData *);
static int (*gdipUnlockBits)(void *, GpBitmapData *);
static int (*gdipDisposeImage)(void *);
static int (*gdipGetWidth)(void *, unsigned *);
static int (*gdipGetHeight)(void *, unsigned *);

static void load_gdiplus(void) {
    if (gdipLockBits) return;
    void *h = dlopen("libgdiplus.so.0", RTLD_NOW | RTLD_GLOBAL);
    if (!h) return;
    gdipUnlockBits = dlsym(h, "GdipBitmapUnlockBits");
    gdipDisposeImage = dlsym(h, "GdipDisposeImage");
    gdipGetWidth = dlsym(h, "GdipGetImageWidth");
    gdipGetHeight = dlsym(h, "GdipGetImageHeight");
    gdipLockBits = dlsym(h, "GdipBitmapLockBits");
}

#define MAX_DC 64
static struct { void *dc, *obj; } selected[MAX_DC];

void *SelectObject(void *hdc, void *hobj) {
    void *old = NULL;
    int i, free_slot = -1;
    pthread_mutex_lock(&lock);
    for (i = 0; i < MAX_DC; i++) {
        if (selected[i].dc == hdc) break;
        if (!selected[i].dc && free_slot < 0) free_slot = i;
    }
    if (i == MAX_DC) i = free_slot;
    if (i >= 0) {
        old = selected[i].obj;
        selected[i].dc = hobj ? hdc : NULL;
        selected[i].obj = hobj;
    }
    pthread_mutex_unlock(&lock);
    return old;
}

static void *bitmap_of(void *hdc) {
    for (int i = 0; i < MAX_DC; i++)
        if (selected[i].dc == hdc) return selected[i].obj;
    return NULL;
}

int DeleteObject(void *hobj) {
    load_gdiplus();
    if (!hobj || !gdipDisposeImage) return 0;
    return gdipDisposeImage(hobj) == 0;
}

/* ---- user32: layered windows ---- */

static Display *dpy;
static pthread_t watcher;
static volatile int stopping;

#define MAX_WIN 32
static struct { Window win; int w, h; uint32_t *pixels; long dirty_ms; } painted[MAX_WIN];

static long now_ms(void) {
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec * 1000L + ts.tv_nsec / 1000000L;
}

static void put_pixels(int slot) {
    int w = painted[slot].w, h = painted[slot].h;
    Visual *vis = DefaultVisual(dpy, DefaultScreen(dpy));
    int depth = DefaultDepth(dpy, DefaultScreen(dpy));
    XImage *img = XCreateImage(dpy, vis, depth, ZPixmap, 0, (char *)painted[slot].pixels, w, h, 32, w * 4);
    if (!img) return;
    GC gc = XCreateGC(dpy, painted[slot].win, 0, NULL);
    XPutImage(dpy, painted[slot].win, gc, img, 0, 0, 0, 0, w, h);
    XFreeGC(dpy, gc);
    img->data = NULL;
    XDestroyImage(img);
    XFlush(dpy);
}

/* Mono's top-level window holds the client-area window hwnd: both follow the picture's size. */
static void fit_window(Window win, int w, int h) {
    Window root, parent, *children = NULL;
    unsigned nchildren;
    XWindowAttributes a;
    if (!XGetWindowAttributes(dpy, win, &a)) return;
    if (XQueryTree(dpy, win, &root, &parent, &children, &nchildren) && parent != root && a.x == 0 && a.y == 0) {
        XWindowAttributes pa;
        if (XGetWindowAttributes(dpy, parent, &pa) && (pa.width != w || pa.height != h))
            XResizeWindow(dpy, parent, w, h);
    }
    if (children) XFree(children);
    if (a.width != w || a.height != h) XResizeWindow(dpy, win, w, h);
}

static int ignore_errors(Display *d, XErrorEvent *e) { (void)d; (void)e; return 0; }

/* Repaints a window some time after an Expose, once Mono has painted its own background. */
static void *watch(void *arg) {
    (void)arg;
    while (!stopping) {
        usleep(20000);
        pthread_mutex_lock(&lock);
        while (XPending(dpy)) {
            XEvent ev;
            XNextEvent(dpy, &ev);
            for (int i = 0; i < MAX_WIN; i++) {
                if (!painted[i].win || painted[i].win != ev.xany.window) continue;
                if (ev.type == Expose || ev.type == MapNotify || ev.type == ConfigureNotify)
                    painted[i].dirty_ms = now_ms();
                /* A layered window keeps the size of its picture, whatever size Mono gives it. */
                if (ev.type == ConfigureNotify && painted[i].pixels
                    && (ev.xconfigure.width != painted[i].w || ev.xconfigure.height != painted[i].h))
                    fit_window(painted[i].win, painted[i].w, painted[i].h);
                if (ev.type == DestroyNotify) {
                    free(painted[i].pixels);
                    painted[i].win = 0;
                    painted[i].pixels = NULL;
                }
            }
        }
        long t = now_ms();
        for (int i = 0; i < MAX_WIN; i++) {
            if (painted[i].win && painted[i].dirty_ms && t - painted[i].dirty_ms > 60) {
                painted[i].dirty_ms = 0;
                put_pixels(i);
            }
        }
        pthread_mutex_unlock(&lock);
    }
    return NULL;
}

static int open_display(void) {
    if (dpy) return 1;
    dpy = XOpenDisplay(NULL);
    if (!dpy) return 0;
    XSetErrorHandler(ignore_errors);
    pthread_create(&watcher, NULL, watch, NULL);
    return 1;
}

/* The watcher ends before the library is unloaded at exit, or it wakes into unmapped code. */
__attribute__((destructor)) static void stop_watcher(void) {
    if (!dpy) return;
    stopping = 1;
    pthread_join(watcher, NULL);
}

static int slot_of(Window win) {
    int free_slot = -1;
    for (int i = 0; i < MAX_WIN; i++) {
        if (painted[i].win == win) return i;
        if (!painted[i].win && free_slot < 0) free_slot = i;
    }
    if (free_slot >= 0) {
        painted[free_slot].win = win;
        XSelectInput(dpy, win, ExposureMask | StructureNotifyMask);
    }
    return free_slot;
}

static HOOKPROC mouse_hook;
static int hook_running;
static int last_x = -1, last_y = -1;

static void deliver_pointer(void) {
    Window root_ret, child;
    int rx, ry, wx, wy;
    unsigned mask;
    int msg[5] = {0};
    HOOKPROC proc;
    pthread_mutex_lock(&lock);
    proc = mouse_hook;
    if (!proc || hook_running || !XQueryPointer(dpy, DefaultRootWindow(dpy), &root_ret, &child, &rx, &ry, &wx, &wy, &mask)
        || (rx == last_x && ry == last_y)) {
        pthread_mutex_unlock(&lock);
        return;
    }
    last_x = rx;
    last_y = ry;
    hook_running = 1;
    pthread_mutex_unlock(&lock);
    msg[0] = rx;
    msg[1] = ry;
    proc(0, WM_MOUSEMOVE, (intptr_t)msg);
    hook_running = 0;
}

int UpdateLayeredWindow(uintptr_t hwnd, void *hdcDst, POINT *pptDst, SIZE *psize, void *hdcSrc,
                        POINT *pptSrc, int *crKey, void *pblend, int dwFlags) {
    (void)hdcDst; (void)pptDst; (void)crKey; (void)pblend; (void)dwFlags;
    int ok = 0;
    load_gdiplus();
    pthread_mutex_lock(&lock);
    void *bmp = bitmap_of(hdcSrc);
    unsigned bw = 0, bh = 0;
    if (bmp && gdipLockBits && open_display() && psize && psize->cx > 0 && psize->cy > 0) {
        gdipGetWidth(bmp, &bw);
        gdipGetHeight(bmp, &bh);
        int sx = pptSrc ? pptSrc->x : 0, sy = pptSrc ? pptSrc->y : 0;
        int w = psize->cx, h = psize->cy;
        GpRect r = {0, 0, (int)bw, (int)bh};
        GpBitmapData data;
        int slot = slot_of((Window)hwnd);
        if (slot >= 0 && gdipLockBits(bmp, &r, 1, 0x26200A, &data) == 0) {
            uint32_t *px = malloc((size_t)w * h * 4);
            for (int y = 0; y < h; y++) {
                for (int x = 0; x < w; x++) {
                    uint32_t bg = BACKGROUND, c = bg;
                    if (x + sx < (int)bw && y + sy < (int)bh) {
                        uint32_t s = ((uint32_t *)((char *)data.Scan0 + (size_t)(y + sy) * data.Stride))[x + sx];
                        unsigned a = s >> 24;
                        c = 0;
                        for (int k = 0; k < 24; k += 8) {
                            unsigned f = (s >> k) & 0xff, b = (bg >> k) & 0xff;
                            c |= ((f * a + b * (255 - a)) / 255) << k;
                        }
                    }
                    px[y * w + x] = c;
                }
            }
            gdipUnlockBits(bmp, &data);
            free(painted[slot].pixels);
            painted[slot].pixels = px;
            painted[slot].w = w;
            painted[slot].h = h;
            fit_window((Window)hwnd, w, h);
            put_pixels(slot);
            ok = 1;
        }
    }
    pthread_mutex_unlock(&lock);
    if (ok) deliver_pointer();
    return ok;
}

/* ---- user32: hooks ---- */

int SetWindowsHookEx(int idHook, HOOKPROC lpfn, void *hInstance, int threadId) {
    (void)idHook; (void)hInstance; (void)threadId;
    pthread_mutex_lock(&lock);
    mouse_hook = lpfn;
    pthread_mutex_unlock(&lock);
    return lpfn ? 1 : 0;
}

int UnhookWindowsHookEx(int hhk) {
    pthread_mutex_lock(&lock);
    int ok = hhk == 1 && mouse_hook != NULL;
    mouse_hook = NULL;
    pthread_mutex_unlock(&lock);
    return ok;
}

int CallNextHookEx(int hhk, int nCode, intptr_t wParam, intptr_t lParam) {
    (void)hhk; (void)nCode; (void)wParam; (void)lParam;
    return 0;
}

/* ---- kernel32 ---- */

void *GetModuleHandle(const char *name) {
    (void)name;
    return (void *)(uintptr_t)0x400000;
}

/* ---- winmm ---- */

/* A DWORD: milliseconds since start, wrapping every 2^32 ms as on Windows. */
uint32_t timeGetTime(void) {
    return (uint32_t)now_ms();
}

#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_DUPLICATE_ALIAS 289
#define MAX_ALIAS 32
static char aliases[MAX_ALIAS][64];

static int find_alias(const char *name) {
    for (int i = 0; i < MAX_ALIAS; i++)
        if (aliases[i][0] && strcasecmp(aliases[i], name) == 0) return i;
    return -1;
}

/* Copies the next space-delimited word of s. */
static void next_word(const char *s, char *out, size_t n) {
    size_t k = 0;
    while (*s == ' ') s++;
    while (*s && *s != ' ' && k + 1 < n) out[k++] = *s++;
    out[k] = 0;
}

int mciSendStringA(const char *cmd, char *ret, int retLen, int hwnd) {
    (void)hwnd;
    char verb[16], name[64];
    int rc = 0;
    if (ret && retLen > 0) ret[0] = 0;
    if (!cmd) return MCIERR_UNRECOGNIZED_COMMAND;
    next_word(cmd, verb, sizeof verb);
    const char *rest = strstr(cmd, verb) + strlen(verb);
    pthread_mutex_lock(&lock);
    if (strcasecmp(verb, "open") == 0) {
        const char *a = NULL, *p = rest;
        while ((p = strcasestr(p, " alias ")) != NULL) a = p += 6;
        if (!a) {
            rc = MCIERR_UNRECOGNIZED_COMMAND;
        } else {
            next_word(a, name, sizeof name);
            if (find_alias(name) >= 0) {
                rc = MCIERR_DUPLICATE_ALIAS;
            } else {
                int i;
                for (i = 0; i < MAX_ALIAS && aliases[i][0]; i++) {}
                if (i < MAX_ALIAS) strcpy(aliases[i], name);
            }
        }
    } else if (strcasecmp(verb, "play") == 0 || strcasecmp(verb, "stop") == 0 || strcasecmp(verb, "close") == 0) {
        next_word(rest, name, sizeof name);
        int i = find_alias(name);
        if (i < 0) rc = MCIERR_INVALID_DEVICE_NAME;
        else if (strcasecmp(verb, "close") == 0) aliases[i][0] = 0;
    } else {
        rc = MCIERR_UNRECOGNIZED_COMMAND;
    }
    pthread_mutex_unlock(&lock);
    return rc;
}
