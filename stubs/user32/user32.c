/*
 * Stand-in for Windows user32.dll/kernel32.dll on the X display.
 *
 * Exports the user32 and kernel32 functions the program declares (Win32API.vb,
 * Moduleマウスイベント, Form_文章入力), each doing its work on the X server named by
 * $DISPLAY: a window handle is an X window id, the top-level window is the child of
 * the root containing it, input goes through XTest.  The low-level mouse hook is
 * driven by StubMouseHookPump, which stubs/HookPump's timer calls on the thread that
 * set the hook.
 *
 * Built by stubs/build.sh; loaded by stubs/start.sh (LD_PRELOAD for kernel32,
 * libuser32.so / libUser32.so on LD_LIBRARY_PATH for user32).
 */
#define _GNU_SOURCE
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <X11/Xutil.h>
#include <X11/keysym.h>
#include <X11/XF86keysym.h>
#include <X11/extensions/XInput2.h>
#include <X11/extensions/XRes.h>
#include <X11/extensions/shape.h>
#include <X11/extensions/XTest.h>
#include <dlfcn.h>
#include <limits.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#define EXPORT __attribute__((visibility("default")))

typedef int32_t BOOL;
typedef uint16_t WCHAR;
typedef struct { int32_t x, y; } POINT;
typedef struct { int32_t left, top, right, bottom; } RECT;
typedef struct {
    POINT pt;
    uint32_t mouseData;
    uint32_t flags;
    uint32_t time;
    uintptr_t dwExtraInfo;
} MSLLHOOKSTRUCT;
typedef int32_t (*HOOKPROC)(int32_t nCode, intptr_t wParam, intptr_t lParam);

/* ---------------------------------------------------------------- display */

static Display *dpy;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static XErrorHandler previous_handler;
static int last_error;

/* Errors on our own connection (a window that went away, a focus on an unmapped
 * window) are failures of the call that caused them, not of the process. */
static int on_x_error(Display *d, XErrorEvent *e)
{
    if (d == dpy) {
        last_error = e->error_code;
        return 0;
    }
    return previous_handler ? previous_handler(d, e) : 0;
}

static Display *display(void)
{
    pthread_mutex_lock(&lock);
    if (!dpy) {
        dpy = XOpenDisplay(NULL);
        if (dpy)
            previous_handler = XSetErrorHandler(on_x_error);
    }
    pthread_mutex_unlock(&lock);
    return dpy;
}

static Window root_window(void) { return DefaultRootWindow(dpy); }

static Window parent_of(Window w)
{
    Window root, parent = None, *children = NULL;
    unsigned int n;
    if (!XQueryTree(dpy, w, &root, &parent, &children, &n))
        return None;
    if (children)
        XFree(children);
    return parent;
}

/* The child of the root that contains w (w itself when it is one). */
static Window top_level(Window w)
{
    Window root = root_window();
    if (w == None || w == root)
        return None;
    for (;;) {
        Window p = parent_of(w);
        if (p == None)
            return None;
        if (p == root)
            return w;
        w = p;
    }
}

static unsigned char *get_property(Window w, Atom prop, Atom type, int *format, unsigned long *count)
{
    Atom actual;
    unsigned long after;
    unsigned char *data = NULL;
    if (XGetWindowProperty(dpy, w, prop, 0, 65536, False, type, &actual, format, count,
                           &after, &data) != Success || actual == None) {
        if (data)
            XFree(data);
        return NULL;
    }
    return data;
}

/* The window's outer rectangle on the root, border included (as Windows counts it);
 * *border gets the border width. */
static BOOL window_geometry(Window w, int *x, int *y, unsigned int *width, unsigned int *height,
                            unsigned int *border)
{
    Window root, child;
    int gx, gy;
    unsigned int depth;
    last_error = 0;
    if (!XGetGeometry(dpy, w, &root, &gx, &gy, width, height, border, &depth))
        return 0;
    if (!XTranslateCoordinates(dpy, w, root, 0, 0, x, y, &child))
        return 0;
    *x -= (int)*border;
    *y -= (int)*border;
    *width += 2 * *border;
    *height += 2 * *border;
    return last_error == 0;
}

/* An outer size to the inner size X sets, at least 1. */
static unsigned int inner(int outer, unsigned int border)
{
    return outer > (int)(2 * border) ? (unsigned int)outer - 2 * border : 1;
}

/* UTF-8 to UTF-16 into buf (at most max - 1 units and a terminating 0); the number
 * of units written without the 0. */
static int utf8_to_utf16(const unsigned char *s, size_t len, WCHAR *buf, int max)
{
    int n = 0;
    size_t i = 0;
    if (!buf || max <= 0)
        return 0;
    while (i < len && s[i]) {
        uint32_t c = s[i];
        int extra = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        if (extra)
            c &= 0x3F >> extra;
        i++;
        while (extra-- > 0 && i < len && (s[i] & 0xC0) == 0x80)
            c = (c << 6) | (s[i++] & 0x3F);
        if (c >= 0x10000) {
            if (n + 2 > max - 1)
                break;
            c -= 0x10000;
            buf[n++] = 0xD800 | (c >> 10);
            buf[n++] = 0xDC00 | (c & 0x3FF);
        } else {
            if (n + 1 > max - 1)
                break;
            buf[n++] = (WCHAR)c;
        }
    }
    buf[n] = 0;
    return n;
}

/* Latin-1 (STRING) to UTF-16. */
static int latin1_to_utf16(const unsigned char *s, size_t len, WCHAR *buf, int max)
{
    int n = 0;
    if (!buf || max <= 0)
        return 0;
    for (size_t i = 0; i < len && s[i] && n < max - 1; i++)
        buf[n++] = s[i];
    buf[n] = 0;
    return n;
}

/* ------------------------------------------------------------- windows */

EXPORT intptr_t WindowFromPoint(POINT pt)
{
    if (!display())
        return 0;
    Window root = root_window(), w = root, child = None;
    int x, y;
    last_error = 0;
    /* Down from the root, each time into the mapped child that holds the point. */
    for (;;) {
        if (!XTranslateCoordinates(dpy, root, w, pt.x, pt.y, &x, &y, &child) || child == None)
            break;
        w = child;
    }
    return w == root ? 0 : (intptr_t)w;
}

EXPORT intptr_t GetAncestor(intptr_t hwnd, uint32_t gaFlags)
{
    if (!display() || !hwnd)
        return 0;
    Window w = (Window)hwnd;
    last_error = 0;
    switch (gaFlags) {
    case 1: /* GA_PARENT */
        return (intptr_t)parent_of(w);
    case 2: /* GA_ROOT */
    case 3: /* GA_ROOTOWNER */
        return (intptr_t)top_level(w);
    }
    return 0;
}

static int class_of(Window w, WCHAR *buf, int max)
{
    Window root = root_window();
    last_error = 0;
    while (w != None && w != root) {
        XClassHint hint;
        if (XGetClassHint(dpy, w, &hint)) {
            int n = latin1_to_utf16((unsigned char *)hint.res_class, strlen(hint.res_class), buf, max);
            XFree(hint.res_name);
            XFree(hint.res_class);
            return n;
        }
        w = parent_of(w);
    }
    if (buf && max > 0)
        buf[0] = 0;
    return 0;
}

EXPORT int32_t GetClassNameW(intptr_t hWnd, WCHAR *lpClassName, int32_t nMaxCount)
{
    if (!display() || !hWnd) {
        if (lpClassName && nMaxCount > 0)
            lpClassName[0] = 0;
        return 0;
    }
    return class_of((Window)hWnd, lpClassName, nMaxCount);
}

EXPORT int32_t GetWindowTextW(intptr_t hWnd, WCHAR *lpString, int32_t nMaxCount)
{
    if (lpString && nMaxCount > 0)
        lpString[0] = 0;
    if (!display() || !hWnd)
        return 0;
    Window w = (Window)hWnd;
    int format;
    unsigned long count;
    unsigned char *data;
    last_error = 0;
    data = get_property(w, XInternAtom(dpy, "_NET_WM_NAME", False),
                        XInternAtom(dpy, "UTF8_STRING", False), &format, &count);
    if (data) {
        int n = utf8_to_utf16(data, count, lpString, nMaxCount);
        XFree(data);
        return n;
    }
    XTextProperty tp;
    if (XGetWMName(dpy, w, &tp) && tp.value) {
        int n;
        if (tp.encoding == XA_STRING) {
            n = latin1_to_utf16(tp.value, tp.nitems, lpString, nMaxCount);
        } else {
            char **list = NULL;
            int items = 0;
            n = 0;
            if (Xutf8TextPropertyToTextList(dpy, &tp, &list, &items) >= Success && items > 0) {
                n = utf8_to_utf16((unsigned char *)list[0], strlen(list[0]), lpString, nMaxCount);
                XFreeStringList(list);
            }
        }
        XFree(tp.value);
        return n;
    }
    return 0;
}

/* The process of the X client that made the window, as the server knows it; for
 * windows without _NET_WM_PID, such as Mono's own. */
static uint32_t client_pid(Window w)
{
    int event, error;
    XResClientIdSpec spec = { w, XRES_CLIENT_ID_PID_MASK };
    long count = 0;
    XResClientIdValue *ids = NULL;
    uint32_t pid = 0;
    if (!XResQueryExtension(dpy, &event, &error) ||
        XResQueryClientIds(dpy, 1, &spec, &count, &ids) != Success)
        return 0;
    for (long i = 0; i < count; i++)
        if (XResGetClientIdType(&ids[i]) == XRES_CLIENT_ID_PID && XResGetClientPid(&ids[i]) > 0)
            pid = (uint32_t)XResGetClientPid(&ids[i]);
    XResClientIdsDestroy(count, ids);
    return pid;
}

/* _NET_WM_PID of the window or its nearest ancestor that has one (the top-level), else
 * the process of the client that made the top-level. */
static uint32_t pid_of(Window w)
{
    Window root = root_window(), top = top_level(w);
    Atom pid_atom = XInternAtom(dpy, "_NET_WM_PID", False);
    last_error = 0;
    while (w != None && w != root) {
        int format;
        unsigned long count;
        unsigned char *data = get_property(w, pid_atom, XA_CARDINAL, &format, &count);
        if (data) {
            uint32_t pid = count > 0 && format == 32 ? (uint32_t)*(unsigned long *)data : 0;
            XFree(data);
            if (pid)
                return pid;
        }
        w = parent_of(w);
    }
    return top != None ? client_pid(top) : 0;
}

/* X has no window threads: the thread id given back is the process id. */
EXPORT int32_t GetWindowThreadProcessId(intptr_t hWnd, uint32_t *lpdwProcessId)
{
    uint32_t pid = 0;
    if (display() && hWnd)
        pid = pid_of((Window)hWnd);
    if (lpdwProcessId)
        *lpdwProcessId = pid;
    return (int32_t)pid;
}

EXPORT BOOL AttachThreadInput(int32_t idAttach, int32_t idAttachTo, BOOL fAttach)
{
    (void)idAttach; (void)idAttachTo; (void)fAttach;
    return 1;
}

EXPORT intptr_t GetForegroundWindow(void)
{
    if (!display())
        return 0;
    Window focus, root = root_window();
    int revert;
    last_error = 0;
    XGetInputFocus(dpy, &focus, &revert);
    if (focus == PointerRoot || focus == root) {
        /* Focus follows the pointer: the top-level under it has the keyboard. */
        Window r, child;
        int rx, ry, wx, wy;
        unsigned int mask;
        if (!XQueryPointer(dpy, root, &r, &child, &rx, &ry, &wx, &wy, &mask))
            return 0;
        return (intptr_t)child;
    }
    if (focus == None)
        return 0;
    return (intptr_t)top_level(focus);
}

EXPORT BOOL SetForegroundWindow(intptr_t hWnd)
{
    if (!display() || !hWnd)
        return 0;
    Window w = (Window)hWnd;
    XWindowAttributes wa;
    last_error = 0;
    if (!XGetWindowAttributes(dpy, w, &wa) || wa.map_state != IsViewable)
        return 0;
    Window top = top_level(w);
    XEvent ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.window = top;
    ev.xclient.message_type = XInternAtom(dpy, "_NET_ACTIVE_WINDOW", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = 2; /* from a pager-like source: honoured by window managers */
    ev.xclient.data.l[1] = CurrentTime;
    XSendEvent(dpy, root_window(), False, SubstructureRedirectMask | SubstructureNotifyMask, &ev);
    XRaiseWindow(dpy, top);
    XSetInputFocus(dpy, w, RevertToPointerRoot, CurrentTime);
    XSync(dpy, False);
    return last_error == 0;
}

EXPORT BOOL GetWindowRect(intptr_t hWnd, RECT *lpRect)
{
    int x, y;
    unsigned int width, height, border;
    if (!display() || !hWnd || !lpRect)
        return 0;
    if (!window_geometry((Window)hWnd, &x, &y, &width, &height, &border))
        return 0;
    lpRect->left = x;
    lpRect->top = y;
    lpRect->right = x + (int)width;
    lpRect->bottom = y + (int)height;
    return 1;
}

#define SWP_NOSIZE 0x0001
#define SWP_NOMOVE 0x0002
#define SWP_NOZORDER 0x0004

EXPORT BOOL SetWindowPos(intptr_t hWnd, intptr_t hWndInsertAfter, int32_t X, int32_t Y,
                         int32_t cx, int32_t cy, uint32_t uFlags)
{
    if (!display() || !hWnd)
        return 0;
    Window w = (Window)hWnd;
    int x, y;
    unsigned int width, height, border;
    if (!window_geometry(w, &x, &y, &width, &height, &border))
        return 0;
    /* Like Windows, X places a window by the outer corner of its border, on the root
     * for a top-level window and inside its parent for a child. */
    if (!(uFlags & SWP_NOMOVE) && !(uFlags & SWP_NOSIZE))
        XMoveResizeWindow(dpy, w, X, Y, inner(cx, border), inner(cy, border));
    else if (!(uFlags & SWP_NOMOVE))
        XMoveWindow(dpy, w, X, Y);
    else if (!(uFlags & SWP_NOSIZE))
        XResizeWindow(dpy, w, inner(cx, border), inner(cy, border));
    if (!(uFlags & SWP_NOZORDER)) {
        if (hWndInsertAfter == 1) /* HWND_BOTTOM */
            XLowerWindow(dpy, w);
        else if (hWndInsertAfter == 0 || hWndInsertAfter == -1) /* HWND_TOP, HWND_TOPMOST */
            XRaiseWindow(dpy, w);
    }
    XSync(dpy, False);
    return last_error == 0;
}

/* SetWindowRgn: the region's rectangles become the X shape of the window's top-level,
 * so only they are drawn and take clicks. Under Mono a Region's handle (Region.GetHrgn)
 * is a GDI+ region, read here through libgdiplus's flat API. */
typedef struct { int32_t X, Y, Width, Height; } GpRect;
EXPORT BOOL SetWindowRgn(intptr_t hWnd, void *hRgn, BOOL bRedraw)
{
    int (*create_matrix)(void **) = dlsym(RTLD_DEFAULT, "GdipCreateMatrix");
    int (*delete_matrix)(void *) = dlsym(RTLD_DEFAULT, "GdipDeleteMatrix");
    int (*scans_count)(void *, uint32_t *, void *) = dlsym(RTLD_DEFAULT, "GdipGetRegionScansCount");
    int (*scans)(void *, GpRect *, int32_t *, void *) = dlsym(RTLD_DEFAULT, "GdipGetRegionScansI");
    void *matrix = NULL;
    uint32_t count = 0;
    int32_t n = 0;
    (void)bRedraw;
    if (!display() || !hWnd || !hRgn || !create_matrix || !scans_count || !scans)
        return 0;
    Window w = top_level((Window)hWnd);
    if (w == None || create_matrix(&matrix) != 0)
        return 0;
    GpRect *rects = NULL;
    if (scans_count(hRgn, &count, matrix) == 0 && (rects = calloc(count + 1, sizeof *rects)))
        scans(hRgn, rects, &n, matrix);
    delete_matrix(matrix);
    XRectangle *xr = calloc((size_t)n + 1, sizeof *xr);
    for (int32_t i = 0; xr && i < n; i++) {
        xr[i].x = (short)rects[i].X;
        xr[i].y = (short)rects[i].Y;
        xr[i].width = (unsigned short)rects[i].Width;
        xr[i].height = (unsigned short)rects[i].Height;
    }
    if (xr)
        XShapeCombineRectangles(dpy, w, ShapeBounding, 0, 0, xr, n, ShapeSet, Unsorted);
    XSync(dpy, False);
    free(rects);
    free(xr);
    return xr != NULL;
}

static BOOL has_maximized_state(Window w)
{
    int format;
    unsigned long count;
    Atom *atoms = (Atom *)get_property(w, XInternAtom(dpy, "_NET_WM_STATE", False), XA_ATOM,
                                       &format, &count);
    int vert = 0, horz = 0;
    if (!atoms)
        return 0;
    Atom v = XInternAtom(dpy, "_NET_WM_STATE_MAXIMIZED_VERT", False);
    Atom h = XInternAtom(dpy, "_NET_WM_STATE_MAXIMIZED_HORZ", False);
    for (unsigned long i = 0; i < count; i++) {
        vert |= atoms[i] == v;
        horz |= atoms[i] == h;
    }
    XFree(atoms);
    return vert && horz;
}

EXPORT BOOL IsZoomed(intptr_t hWnd)
{
    int x, y;
    unsigned int width, height, border;
    if (!display() || !hWnd)
        return 0;
    Window w = (Window)hWnd;
    if (has_maximized_state(w))
        return 1;
    if (!window_geometry(w, &x, &y, &width, &height, &border))
        return 0;
    int screen = DefaultScreen(dpy);
    return x <= 0 && y <= 0 && x + (int)width >= DisplayWidth(dpy, screen) &&
           y + (int)height >= DisplayHeight(dpy, screen);
}

/* Geometry a window had before it was maximized here, for the restore. */
static struct saved { Window w; int x, y; unsigned int width, height; } saved[64];

static struct saved *saved_slot(Window w, int create)
{
    struct saved *free_slot = NULL;
    for (int i = 0; i < 64; i++) {
        if (saved[i].w == w)
            return &saved[i];
        if (!saved[i].w && !free_slot)
            free_slot = &saved[i];
    }
    if (!create)
        return NULL;
    if (!free_slot)
        free_slot = &saved[0];
    free_slot->w = w;
    return free_slot;
}

static void send_maximized_state(Window w, long action)
{
    XEvent ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.window = w;
    ev.xclient.message_type = XInternAtom(dpy, "_NET_WM_STATE", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = action; /* 0 remove, 1 add */
    ev.xclient.data.l[1] = XInternAtom(dpy, "_NET_WM_STATE_MAXIMIZED_VERT", False);
    ev.xclient.data.l[2] = XInternAtom(dpy, "_NET_WM_STATE_MAXIMIZED_HORZ", False);
    ev.xclient.data.l[3] = 2;
    XSendEvent(dpy, root_window(), False, SubstructureRedirectMask | SubstructureNotifyMask, &ev);
}

EXPORT BOOL ShowWindowAsync(intptr_t hWnd, int32_t nCmdShow)
{
    if (!display() || !hWnd)
        return 0;
    Window w = (Window)hWnd;
    XWindowAttributes wa;
    last_error = 0;
    if (!XGetWindowAttributes(dpy, w, &wa))
        return 0;
    BOOL was_visible = wa.map_state != IsUnmapped;
    int screen = DefaultScreen(dpy);
    switch (nCmdShow) {
    case 0: /* SW_HIDE */
        XUnmapWindow(dpy, w);
        break;
    case 2: /* SW_SHOWMINIMIZED */
    case 6: /* SW_MINIMIZE */
    case 7: /* SW_SHOWMINNOACTIVE */
        XIconifyWindow(dpy, w, screen);
        break;
    case 3: { /* SW_MAXIMIZE */
        int x, y;
        unsigned int width, height, border;
        if (!IsZoomed(hWnd) && window_geometry(w, &x, &y, &width, &height, &border)) {
            struct saved *s = saved_slot(w, 1);
            s->x = x;
            s->y = y;
            s->width = width;
            s->height = height;
        }
        XMapRaised(dpy, w);
        send_maximized_state(w, 1);
        SetWindowPos(hWnd, 0, 0, 0, DisplayWidth(dpy, screen), DisplayHeight(dpy, screen), SWP_NOZORDER);
        break;
    }
    case 1: /* SW_SHOWNORMAL */
    case 9: { /* SW_RESTORE */
        struct saved *s = saved_slot(w, 0);
        XMapWindow(dpy, w);
        send_maximized_state(w, 0);
        if (s) {
            SetWindowPos(hWnd, 0, s->x, s->y, (int)s->width, (int)s->height, SWP_NOZORDER);
            s->w = None;
        }
        break;
    }
    default: /* the SW_SHOW... forms */
        XMapWindow(dpy, w);
        break;
    }
    XSync(dpy, False);
    return was_visible;
}

/* ------------------------------------------------------------- input */

/* Virtual-key code to keysym (US layout positions for the OEM keys). */
static KeySym vk_to_keysym(unsigned int vk)
{
    if (vk >= 'A' && vk <= 'Z')
        return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9')
        return XK_0 + (vk - '0');
    if (vk >= 0x70 && vk <= 0x87) /* VK_F1 .. VK_F24 */
        return XK_F1 + (vk - 0x70);
    if (vk >= 0x60 && vk <= 0x69) /* VK_NUMPAD0 .. 9 */
        return XK_KP_0 + (vk - 0x60);
    switch (vk) {
    case 0x03: return XK_Break;        /* VK_CANCEL */
    case 0x08: return XK_BackSpace;
    case 0x09: return XK_Tab;
    case 0x0C: return XK_Clear;
    case 0x0D: return XK_Return;
    case 0x10: return XK_Shift_L;
    case 0x11: return XK_Control_L;
    case 0x12: return XK_Alt_L;
    case 0x13: return XK_Pause;
    case 0x14: return XK_Caps_Lock;
    case 0x15: return XK_Hiragana_Katakana; /* VK_KANA */
    case 0x19: return XK_Kanji;
    case 0x1B: return XK_Escape;
    case 0x1C: return XK_Henkan_Mode;  /* VK_CONVERT */
    case 0x1D: return XK_Muhenkan;     /* VK_NONCONVERT */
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
    case 0x2C: return XK_Print;
    case 0x2D: return XK_Insert;
    case 0x2E: return XK_Delete;
    case 0x2F: return XK_Help;
    case 0x5B: return XK_Super_L;
    case 0x5C: return XK_Super_R;
    case 0x5D: return XK_Menu;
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
    case 0xA6: return XF86XK_Back;
    case 0xA7: return XF86XK_Forward;
    case 0xA8: return XF86XK_Refresh;
    case 0xA9: return XF86XK_Stop;
    case 0xAA: return XF86XK_Search;
    case 0xAB: return XF86XK_Favorites;
    case 0xAC: return XF86XK_HomePage;
    case 0xAD: return XF86XK_AudioMute;
    case 0xAE: return XF86XK_AudioLowerVolume;
    case 0xAF: return XF86XK_AudioRaiseVolume;
    case 0xB0: return XF86XK_AudioNext;
    case 0xB1: return XF86XK_AudioPrev;
    case 0xB2: return XF86XK_AudioStop;
    case 0xB3: return XF86XK_AudioPlay;
    case 0xB4: return XF86XK_Mail;
    case 0xB5: return XF86XK_AudioMedia;
    case 0xB6: return XF86XK_Launch0;
    case 0xB7: return XF86XK_Launch1;
    case 0xBA: return XK_semicolon;    /* VK_OEM_1 */
    case 0xBB: return XK_equal;        /* VK_OEM_PLUS */
    case 0xBC: return XK_comma;        /* VK_OEM_COMMA */
    case 0xBD: return XK_minus;        /* VK_OEM_MINUS */
    case 0xBE: return XK_period;       /* VK_OEM_PERIOD */
    case 0xBF: return XK_slash;        /* VK_OEM_2 */
    case 0xC0: return XK_grave;        /* VK_OEM_3 */
    case 0xDB: return XK_bracketleft;  /* VK_OEM_4 */
    case 0xDC: return XK_backslash;    /* VK_OEM_5 */
    case 0xDD: return XK_bracketright; /* VK_OEM_6 */
    case 0xDE: return XK_apostrophe;   /* VK_OEM_7 */
    case 0xE2: return XK_less;         /* VK_OEM_102 */
    case 0xF0: return XK_Eisu_toggle;  /* VK_OEM_ATTN */
    case 0xF3:                         /* VK_OEM_AUTO */
    case 0xF4: return XK_Zenkaku_Hankaku; /* VK_OEM_ENLW */
    }
    return NoSymbol;
}

/* Keycode for a keysym; a keysym the keyboard map lacks is put on a spare keycode. */
static KeyCode keysym_to_keycode(KeySym ks)
{
    KeyCode kc = XKeysymToKeycode(dpy, ks);
    if (kc || ks == NoSymbol)
        return kc;
    int min, max, per;
    XDisplayKeycodes(dpy, &min, &max);
    KeySym *map = XGetKeyboardMapping(dpy, min, max - min + 1, &per);
    if (!map)
        return 0;
    for (int k = max; k >= min && !kc; k--) {
        int empty = 1;
        for (int i = 0; i < per; i++)
            if (map[(k - min) * per + i] != NoSymbol)
                empty = 0;
        if (empty) {
            KeySym syms[2] = { ks, ks };
            XChangeKeyboardMapping(dpy, k, 2, syms, 1);
            XSync(dpy, False);
            kc = (KeyCode)k;
        }
    }
    XFree(map);
    return kc;
}

#define KEYEVENTF_KEYUP 0x0002

EXPORT void keybd_event(uint8_t bVk, uint8_t bScan, uint32_t dwFlags, uintptr_t dwExtraInfo)
{
    (void)bScan; (void)dwExtraInfo;
    if (!display())
        return;
    KeyCode kc = keysym_to_keycode(vk_to_keysym(bVk));
    if (!kc)
        return;
    XTestFakeKeyEvent(dpy, kc, !(dwFlags & KEYEVENTF_KEYUP), CurrentTime);
    XFlush(dpy);
}

#define MOUSEEVENTF_MOVE 0x0001
#define MOUSEEVENTF_LEFTDOWN 0x0002
#define MOUSEEVENTF_LEFTUP 0x0004
#define MOUSEEVENTF_RIGHTDOWN 0x0008
#define MOUSEEVENTF_RIGHTUP 0x0010
#define MOUSEEVENTF_MIDDLEDOWN 0x0020
#define MOUSEEVENTF_MIDDLEUP 0x0040
#define MOUSEEVENTF_XDOWN 0x0080
#define MOUSEEVENTF_XUP 0x0100
#define MOUSEEVENTF_WHEEL 0x0800
#define MOUSEEVENTF_HWHEEL 0x1000
#define MOUSEEVENTF_ABSOLUTE 0x8000

static void wheel(int delta, unsigned int up_button, unsigned int down_button)
{
    unsigned int button = delta > 0 ? up_button : down_button;
    int steps = abs(delta) / 120;
    if (steps == 0 && delta != 0)
        steps = 1;
    while (steps-- > 0) {
        XTestFakeButtonEvent(dpy, button, True, CurrentTime);
        XTestFakeButtonEvent(dpy, button, False, CurrentTime);
    }
}

EXPORT void mouse_event(uint32_t dwFlags, int32_t dx, int32_t dy, uint32_t dwData, uintptr_t dwExtraInfo)
{
    (void)dwExtraInfo;
    if (!display())
        return;
    if (dwFlags & MOUSEEVENTF_MOVE) {
        if (dwFlags & MOUSEEVENTF_ABSOLUTE) {
            int screen = DefaultScreen(dpy);
            XTestFakeMotionEvent(dpy, screen, (int)((long)dx * DisplayWidth(dpy, screen) / 65536),
                                 (int)((long)dy * DisplayHeight(dpy, screen) / 65536), CurrentTime);
        } else {
            XTestFakeRelativeMotionEvent(dpy, dx, dy, CurrentTime);
        }
    }
    unsigned int xbutton = dwData == 2 ? 9 : 8; /* XBUTTON1 = 1, XBUTTON2 = 2 */
    if (dwFlags & MOUSEEVENTF_LEFTDOWN) XTestFakeButtonEvent(dpy, 1, True, CurrentTime);
    if (dwFlags & MOUSEEVENTF_LEFTUP) XTestFakeButtonEvent(dpy, 1, False, CurrentTime);
    if (dwFlags & MOUSEEVENTF_RIGHTDOWN) XTestFakeButtonEvent(dpy, 3, True, CurrentTime);
    if (dwFlags & MOUSEEVENTF_RIGHTUP) XTestFakeButtonEvent(dpy, 3, False, CurrentTime);
    if (dwFlags & MOUSEEVENTF_MIDDLEDOWN) XTestFakeButtonEvent(dpy, 2, True, CurrentTime);
    if (dwFlags & MOUSEEVENTF_MIDDLEUP) XTestFakeButtonEvent(dpy, 2, False, CurrentTime);
    if (dwFlags & MOUSEEVENTF_XDOWN) XTestFakeButtonEvent(dpy, xbutton, True, CurrentTime);
    if (dwFlags & MOUSEEVENTF_XUP) XTestFakeButtonEvent(dpy, xbutton, False, CurrentTime);
    if (dwFlags & MOUSEEVENTF_WHEEL) wheel((int32_t)dwData, 4, 5);
    if (dwFlags & MOUSEEVENTF_HWHEEL) wheel((int32_t)dwData, 7, 6);
    XFlush(dpy);
}

static int xi_opcode = -1; /* -1 not asked yet, 0 no XInput 2 */

static BOOL xi_ready(void)
{
    if (xi_opcode < 0) {
        int opcode, event, error, major = 2, minor = 0;
        xi_opcode = XQueryExtension(dpy, "XInputExtension", &opcode, &event, &error) &&
                    XIQueryVersion(dpy, &major, &minor) == Success ? opcode : 0;
    }
    return xi_opcode > 0;
}

/* Buttons of the master pointer (device 2) as a bit mask, bit n for button n, and its
 * position on the root. */
static BOOL pointer_state(uint32_t *buttons, int *x, int *y)
{
    Window root = root_window(), r, child;
    double rx, ry, wx, wy;
    XIButtonState bs;
    XIModifierState mods;
    XIGroupState group;
    *buttons = 0;
    if (!xi_ready()) {
        int ix, iy, wix, wiy;
        unsigned int mask;
        if (!XQueryPointer(dpy, root, &r, &child, &ix, &iy, &wix, &wiy, &mask))
            return 0;
        for (int b = 1; b <= 5; b++)
            if (mask & (Button1Mask << (b - 1)))
                *buttons |= 1u << b;
        *x = ix;
        *y = iy;
        return 1;
    }
    memset(&bs, 0, sizeof bs);
    last_error = 0;
    if (!XIQueryPointer(dpy, 2, root, &r, &child, &rx, &ry, &wx, &wy, &bs, &mods, &group) ||
        last_error) {
        if (bs.mask)
            XFree(bs.mask);
        return 0;
    }
    for (int b = 1; b < 32 && b < bs.mask_len * 8; b++)
        if (XIMaskIsSet(bs.mask, b))
            *buttons |= 1u << b;
    if (bs.mask)
        XFree(bs.mask);
    *x = (int)rx;
    *y = (int)ry;
    return 1;
}

static BOOL keysym_down(const char keys[32], KeySym ks)
{
    KeyCode kc = XKeysymToKeycode(dpy, ks);
    return kc && (keys[kc / 8] & (1 << (kc % 8)));
}

EXPORT int16_t GetAsyncKeyState(int32_t vKey)
{
    if (!display())
        return 0;
    BOOL down = 0;
    int button = vKey == 1 ? 1 : vKey == 2 ? 3 : vKey == 4 ? 2 : vKey == 5 ? 8 : vKey == 6 ? 9 : 0;
    if (button) {
        uint32_t buttons;
        int x, y;
        down = pointer_state(&buttons, &x, &y) && (buttons & (1u << button));
    } else {
        char keys[32];
        XQueryKeymap(dpy, keys);
        switch (vKey) {
        case 0x10: down = keysym_down(keys, XK_Shift_L) || keysym_down(keys, XK_Shift_R); break;
        case 0x11: down = keysym_down(keys, XK_Control_L) || keysym_down(keys, XK_Control_R); break;
        case 0x12: down = keysym_down(keys, XK_Alt_L) || keysym_down(keys, XK_Alt_R); break;
        default: {
            KeySym ks = vk_to_keysym((unsigned int)vKey);
            down = ks != NoSymbol && keysym_down(keys, ks);
        }
        }
    }
    return down ? (int16_t)0x8000 : 0;
}

EXPORT uint32_t GetDoubleClickTime(void)
{
    return 500;
}

/* The window handles given to SendMessage are Mono's own; no message reaches them.
 * (Mono finds the CharSet.Auto declarations under their plain names.) */
EXPORT intptr_t SendMessage(intptr_t hWnd, int32_t msg, intptr_t wParam, intptr_t lParam)
{
    (void)hWnd; (void)msg; (void)wParam; (void)lParam;
    return 0;
}

/* kernel32: the program's own module, or a shared object already loaded by that name. */
EXPORT void *GetModuleHandleA(const char *lpModuleName)
{
    void *h = NULL;
    if (lpModuleName && *lpModuleName) {
        h = dlopen(lpModuleName, RTLD_LAZY | RTLD_NOLOAD);
        if (h)
            dlclose(h);
    }
    return h ? h : dlopen(NULL, RTLD_LAZY);
}

/* ------------------------------------------------------- mouse hook */

/* Mono's embedding API, exported by the mono executable. */
typedef void MonoDomain, MonoAssembly, MonoImage, MonoClass, MonoMethod, MonoObject;
static MonoDomain *(*p_get_root_domain)(void);
static MonoAssembly *(*p_domain_assembly_open)(MonoDomain *, const char *);
static MonoImage *(*p_assembly_get_image)(MonoAssembly *);
static MonoClass *(*p_class_from_name)(MonoImage *, const char *, const char *);
static MonoMethod *(*p_class_get_method_from_name)(MonoClass *, const char *, int);
static MonoObject *(*p_runtime_invoke)(MonoMethod *, void *, void **, MonoObject **);

#define WH_MOUSE_LL 14
#define HOOK_HANDLE 0x4D4C /* the one hook this stand-in keeps */

static HOOKPROC mouse_proc;
static uint32_t last_buttons;
static MonoMethod *pump_start;

/* stubs/HookPump/bin/HookPump.dll, found from this library's own path
 * (stubs/user32/libuser32.so). */
static BOOL hookpump_path(char *out, size_t size)
{
    Dl_info info;
    char real[PATH_MAX];
    if (!dladdr((void *)hookpump_path, &info) || !info.dli_fname || !realpath(info.dli_fname, real))
        return 0;
    char *slash = strrchr(real, '/');
    if (!slash)
        return 0;
    *slash = 0;
    return snprintf(out, size, "%s/../HookPump/bin/HookPump.dll", real) < (int)size;
}

static BOOL start_pump(void)
{
    if (!pump_start) {
        char path[PATH_MAX + 40];
        p_get_root_domain = dlsym(RTLD_DEFAULT, "mono_get_root_domain");
        p_domain_assembly_open = dlsym(RTLD_DEFAULT, "mono_domain_assembly_open");
        p_assembly_get_image = dlsym(RTLD_DEFAULT, "mono_assembly_get_image");
        p_class_from_name = dlsym(RTLD_DEFAULT, "mono_class_from_name");
        p_class_get_method_from_name = dlsym(RTLD_DEFAULT, "mono_class_get_method_from_name");
        p_runtime_invoke = dlsym(RTLD_DEFAULT, "mono_runtime_invoke");
        if (!p_get_root_domain || !p_domain_assembly_open || !p_assembly_get_image ||
            !p_class_from_name || !p_class_get_method_from_name || !p_runtime_invoke) {
            fprintf(stderr, "user32 stand-in: Mono's embedding API is not in this process\n");
            return 0;
        }
        if (!hookpump_path(path, sizeof path))
            return 0;
        MonoAssembly *assembly = p_domain_assembly_open(p_get_root_domain(), path);
        MonoImage *image = assembly ? p_assembly_get_image(assembly) : NULL;
        MonoClass *klass = image ? p_class_from_name(image, "HookPump", "Pump") : NULL;
        pump_start = klass ? p_class_get_method_from_name(klass, "Start", 0) : NULL;
        if (!pump_start) {
            fprintf(stderr, "user32 stand-in: cannot load HookPump.Pump.Start from %s\n", path);
            return 0;
        }
    }
    MonoObject *exception = NULL;
    p_runtime_invoke(pump_start, NULL, NULL, &exception);
    return exception == NULL;
}

/* Only the low-level mouse hook is kept; it runs on the thread that sets it. */
EXPORT intptr_t SetWindowsHookEx(int32_t idHook, HOOKPROC lpfn, void *hmod, uint32_t dwThreadId)
{
    int x, y;
    (void)hmod; (void)dwThreadId;
    if (idHook != WH_MOUSE_LL || !lpfn || !display())
        return 0;
    mouse_proc = lpfn;
    if (!pointer_state(&last_buttons, &x, &y))
        last_buttons = 0;
    if (!start_pump()) {
        mouse_proc = NULL;
        return 0;
    }
    return HOOK_HANDLE;
}

/* No other hook is chained behind this one. */
EXPORT intptr_t CallNextHookEx(intptr_t hhk, int32_t nCode, intptr_t wParam, intptr_t lParam)
{
    (void)hhk; (void)nCode; (void)wParam; (void)lParam;
    return 0;
}

EXPORT BOOL UnhookWindowsHookEx(intptr_t hhk)
{
    if (hhk != HOOK_HANDLE || !mouse_proc)
        return 0;
    mouse_proc = NULL;
    return 1;
}

static uint32_t tick_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (uint32_t)(ts.tv_sec * 1000u + ts.tv_nsec / 1000000u);
}

/* Called by HookPump's timer on the thread that set the hook: each change of the
 * pointer's buttons 1, 2, 3, 8 and 9 since the last call goes to the hook procedure.
 * Returns 0 once the hook is gone, and the timer stops. */
EXPORT int32_t StubMouseHookPump(void)
{
    static const struct { unsigned int button; int32_t down, up; uint32_t data; } map[] = {
        { 1, 0x201, 0x202, 0 },        /* WM_LBUTTONDOWN / UP */
        { 3, 0x204, 0x205, 0 },        /* WM_RBUTTONDOWN / UP */
        { 2, 0x207, 0x208, 0 },        /* WM_MBUTTONDOWN / UP */
        { 8, 0x20B, 0x20C, 1u << 16 }, /* WM_XBUTTONDOWN / UP, XBUTTON1 */
        { 9, 0x20B, 0x20C, 2u << 16 }, /* WM_XBUTTONDOWN / UP, XBUTTON2 */
    };
    uint32_t buttons;
    int x, y;
    if (!mouse_proc || !display())
        return 0;
    if (!pointer_state(&buttons, &x, &y))
        return 1;
    uint32_t changed = buttons ^ last_buttons;
    last_buttons = buttons;
    for (size_t i = 0; i < sizeof map / sizeof map[0] && mouse_proc; i++) {
        uint32_t bit = 1u << map[i].button;
        if (!(changed & bit))
            continue;
        MSLLHOOKSTRUCT s;
        memset(&s, 0, sizeof s);
        s.pt.x = x;
        s.pt.y = y;
        s.mouseData = map[i].data;
        s.time = tick_ms();
        /* X cannot hold the click back: the window under the pointer gets it whatever
         * the procedure returns. */
        mouse_proc(0, (buttons & bit) ? map[i].down : map[i].up, (intptr_t)&s);
    }
    return mouse_proc != NULL;
}
