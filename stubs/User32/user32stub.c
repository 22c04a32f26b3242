/* Stand-in for user32.dll (Windows only; Mono maps it here through the dllmap in App.config).
   No window messages between processes: FindWindowW and SendMessageW return 0.
   Foreground window (libX11 loaded with dlopen): X11's _NET_ACTIVE_WINDOW, else the input focus,
   else (no window manager, as under Xvfb) the topmost viewable top-level window.
   Its process: _NET_WM_PID of it or a parent, else the X-Resource extension's client pid
   (libXRes.so.1). Without X or a pid: the caller's own process. */
#include <dlfcn.h>
#include <stdint.h>
#include <unistd.h>

typedef unsigned long XID;
typedef struct { XID client; unsigned int mask; } ClientIdSpec; /* XResClientIdSpec */
typedef struct {                                                /* XWindowAttributes */
    int x, y, width, height, border_width, depth; void *visual; XID root;
    int c_class, bit_gravity, win_gravity, backing_store;
    unsigned long backing_planes, backing_pixel; int save_under; XID colormap;
    int map_installed, map_state; long all_event_masks, your_event_mask, do_not_propagate_mask;
    int override_redirect; void *screen;
} WindowAttributes;

static void *dpy;
static XID root;
static XID (*pInternAtom)(void *, const char *, int);
static int (*pGetWindowProperty)(void *, XID, XID, long, long, int, XID, XID *, int *,
                                 unsigned long *, unsigned long *, unsigned char **);
static int (*pFree)(void *);
static int (*pGetInputFocus)(void *, XID *, int *);
static int (*pQueryTree)(void *, XID, XID *, XID *, XID **, unsigned int *);
static int (*pGetWindowAttributes)(void *, XID, WindowAttributes *);
static int (*pQueryClientIds)(void *, long, ClientIdSpec *, long *, void **);
static int (*pGetClientPid)(void *);
static void (*pClientIdsDestroy)(long, void *);

static int x11(void)
{
    static int tried;
    if (!tried) {
        void *lib = dlopen("libX11.so.6", RTLD_LAZY), *res = dlopen("libXRes.so.1", RTLD_LAZY);
        void *(*open)(const char *);
        XID (*rootOf)(void *);
        tried = 1;
        if (!lib) return 0;
        open = (void *(*)(const char *))dlsym(lib, "XOpenDisplay");
        rootOf = (XID (*)(void *))dlsym(lib, "XDefaultRootWindow");
        pInternAtom = dlsym(lib, "XInternAtom");
        pGetWindowProperty = dlsym(lib, "XGetWindowProperty");
        pFree = dlsym(lib, "XFree");
        pGetInputFocus = dlsym(lib, "XGetInputFocus");
        pQueryTree = dlsym(lib, "XQueryTree");
        pGetWindowAttributes = dlsym(lib, "XGetWindowAttributes");
        if (res) {
            pQueryClientIds = dlsym(res, "XResQueryClientIds");
            pGetClientPid = dlsym(res, "XResGetClientPid");
            pClientIdsDestroy = dlsym(res, "XResClientIdsDestroy");
        }
        if (open && rootOf && pInternAtom && pGetWindowProperty && pFree && pGetInputFocus &&
            pQueryTree && pGetWindowAttributes && (dpy = open(0)))
            root = rootOf(dpy);
    }
    return dpy != 0;
}

/* First 32-bit item of a window property (Xlib hands it as a long), 0 when absent. */
static unsigned long property(XID w, const char *name)
{
    XID type; int format; unsigned long n = 0, after, value = 0; unsigned char *data = 0;
    if (pGetWindowProperty(dpy, w, pInternAtom(dpy, name, 0), 0, 1, 0, 0, &type, &format, &n,
                           &after, &data) == 0 && data) {
        if (n > 0 && format == 32) value = *(unsigned long *)data;
        pFree(data);
    }
    return value;
}

int SetProcessDPIAware(void) { return 1; }

intptr_t FindWindowW(const void *className, const void *windowName) { return 0; }

intptr_t SendMessageW(intptr_t hWnd, unsigned int msg, intptr_t wParam, intptr_t lParam) { return 0; }

intptr_t GetForegroundWindow(void)
{
    XID w, r, parent, *children = 0; unsigned int n = 0; int revert; WindowAttributes a;
    if (!x11()) return 0;
    w = property(root, "_NET_ACTIVE_WINDOW");
    if (!w) {
        pGetInputFocus(dpy, &w, &revert);
        if (w <= 1) w = 0; /* None or PointerRoot */
    }
    if (!w && pQueryTree(dpy, root, &r, &parent, &children, &n)) {
        while (n-- > 0) /* children come bottom to top */
            if (pGetWindowAttributes(dpy, children[n], &a) && a.map_state == 2 /* IsViewable */ &&
                !a.override_redirect) { w = children[n]; break; }
        if (children) pFree(children);
    }
    return (intptr_t)w;
}

unsigned int GetWindowThreadProcessId(intptr_t hWnd, unsigned int *processId)
{
    XID w = (XID)hWnd, r, parent, *children; unsigned int n; unsigned long pid = 0;
    if (hWnd && x11()) {
        while (w && w != root && !(pid = property(w, "_NET_WM_PID"))) {
            if (!pQueryTree(dpy, w, &r, &parent, &children, &n)) break;
            if (children) pFree(children);
            w = parent;
        }
        if (!pid && pQueryClientIds) {
            ClientIdSpec spec = { (XID)hWnd, 2 /* XRES_CLIENT_ID_PID_MASK */ };
            long count = 0; void *ids = 0;
            if (pQueryClientIds(dpy, 1, &spec, &count, &ids) == 0 && ids) {
                if (count > 0 && pGetClientPid(ids) > 0) pid = (unsigned long)pGetClientPid(ids);
                pClientIdsDestroy(count, ids);
            }
        }
    }
    if (!pid) pid = (unsigned long)getpid();
    if (processId) *processId = (unsigned int)pid;
    return (unsigned int)pid;
}
