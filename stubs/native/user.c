/* user32 stand-in: the client size of a window and repaint requests, through X11 (under Mono a
 * control's Handle is its X window, whose first child is the client window Mono paints in), the
 * rectangle helpers, and WinHelpA for the help viewer, which is not rebuilt. */
#define _GNU_SOURCE
#include "winstubs.h"
#include <X11/Xlib.h>
#include <dlfcn.h>

static Display *dpy;

/* Mono's own X connection (the static XplatUIX11.DisplayHandle, read through the runtime's
 * embedding API): a window Mono has just resized is resized on it first, whereas another
 * connection would still see the old size. Mono makes Xlib thread-safe (XInitThreads). */
static Display *mono_display(void)
{
    void *(*image)(const char *) = dlsym(RTLD_DEFAULT, "mono_image_loaded");
    void *(*klass)(void *, const char *, const char *) = dlsym(RTLD_DEFAULT, "mono_class_from_name");
    void *(*field)(void *, const char *) = dlsym(RTLD_DEFAULT, "mono_class_get_field_from_name");
    void *(*vtable)(void *, void *) = dlsym(RTLD_DEFAULT, "mono_class_vtable");
    void *(*domain)(void) = dlsym(RTLD_DEFAULT, "mono_domain_get");
    void (*get)(void *, void *, void *) = dlsym(RTLD_DEFAULT, "mono_field_static_get_value");
    void *img, *k, *f;
    Display *d = NULL;
    if (image && klass && field && vtable && domain && get && (img = image("System.Windows.Forms")) &&
        (k = klass(img, "System.Windows.Forms", "XplatUIX11")) && (f = field(k, "DisplayHandle")))
        get(vtable(domain(), k), f, &d);
    return d;
}

static int ignore(Display *d, XErrorEvent *e) { (void)d, (void)e; return 0; }

/* The client window of hwnd and its size; 0 when it is no window. X errors are ignored while
 * asking, and Mono's own error handler is put back. */
static Window client(int hwnd, int *w, int *h)
{
    Window root, parent, *kids = NULL, win = (Window)(unsigned)hwnd;
    unsigned n = 0, uw, uh, bw, depth;
    int x, y, ok;
    if (!hwnd || (!dpy && !(dpy = mono_display()) && !(dpy = XOpenDisplay(NULL)))) return 0;
    int (*old)(Display *, XErrorEvent *) = XSetErrorHandler(ignore);
    if (XQueryTree(dpy, win, &root, &parent, &kids, &n) && n) win = kids[0];
    if (kids) XFree(kids);
    ok = XGetGeometry(dpy, win, &root, &x, &y, &uw, &uh, &bw, &depth);
    XSync(dpy, False);
    XSetErrorHandler(old);
    *w = (int)uw, *h = (int)uh;
    return ok ? win : 0;
}

EXPORT BOOL GetClientRect(int hwnd, RECT *r)
{
    int w = 0, h = 0;
    BOOL ok = client(hwnd, &w, &h) != 0;
    *r = (RECT){0, 0, ok ? w : 0, ok ? h : 0};
    return ok;
}

/* Clears the part of r inside the client area with exposures, so that Mono repaints it. */
static BOOL expose(int hwnd, RECT r)
{
    int w, h;
    Window win = client(hwnd, &w, &h);
    if (!win) return 0;
    if (r.left < 0) r.left = 0;
    if (r.top < 0) r.top = 0;
    if (r.right > w) r.right = w;
    if (r.bottom > h) r.bottom = h;
    if (r.left < r.right && r.top < r.bottom) {
        int (*old)(Display *, XErrorEvent *) = XSetErrorHandler(ignore);
        XClearArea(dpy, win, r.left, r.top, r.right - r.left, r.bottom - r.top, True);
        XSync(dpy, False);
        XSetErrorHandler(old);
    }
    return 1;
}

EXPORT BOOL InvalidateRect(int hwnd, const RECT *r, BOOL erase)
{
    (void)erase;
    return expose(hwnd, r ? *r : (RECT){0, 0, 1 << 30, 1 << 30});
}

EXPORT BOOL InvalidateRgn(int hwnd, int hrgn, BOOL erase)
{
    RECT b;
    int type = rgn_box(hrgn, &b);
    (void)erase;
    return type < 2 ? type : expose(hwnd, (RECT){b.left, b.top, b.right + 1, b.bottom + 1});
}

EXPORT BOOL InflateRect(RECT *r, int dx, int dy)
{
    r->left -= dx, r->top -= dy, r->right += dx, r->bottom += dy;
    return 1;
}

EXPORT BOOL IsRectEmpty(const RECT *r) { return r->right <= r->left || r->bottom <= r->top; }

EXPORT short WinHelpA(int hwnd, const char *file, int cmd, const void *data)
{
    (void)hwnd, (void)file, (void)cmd, (void)data;
    return 1;
}
