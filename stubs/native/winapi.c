/*
 * Stand-in for the few Windows DLL functions SYDENEX calls by P/Invoke (gdi32, user32, dwmapi),
 * which Linux does not have. SYDENEX.dll.config maps those DLL names to this library for Mono.
 * Only the called functions are here:
 *   gdi32   CreateRoundRectRgn  a rounded-rectangle region made with libgdiplus, whose Region.FromHrgn
 *                               takes an HRGN as a GpRegion* and copies it
 *           DeleteObject        frees such a region once it has been copied
 *   user32  ReleaseCapture, LockWindowUpdate  succeed
 *           SendMessage         the window drag (WM_SYSCOMMAND, SC_MOVE|HTCAPTION) and the corner
 *                               resize (WM_NCLBUTTONDOWN, HTBOTTOMRIGHT): as on Windows it returns
 *                               once the left button is up, having moved the window hWnd names (a
 *                               form on the screen, a child control within its parent) or resized
 *                               it, with the pointer; other messages are not handled and give 0
 *   dwmapi  desktop composition is off: DwmIsCompositionEnabled says so and the frame calls refuse
 */
#include <stdint.h>
#include <unistd.h>

typedef void GpPath;
typedef void GpRegion;
extern int GdipCreatePath(int fillMode, GpPath **path);
extern int GdipAddPathArcI(GpPath *path, int x, int y, int width, int height, float startAngle, float sweepAngle);
extern int GdipClosePathFigure(GpPath *path);
extern int GdipCreateRegionPath(GpPath *path, GpRegion **region);
extern int GdipCreateRegionRectI(const void *rect, GpRegion **region);
extern int GdipDeletePath(GpPath *path);
extern int GdipDeleteRegion(GpRegion *region);

void *CreateRoundRectRgn(int left, int top, int right, int bottom, int ellipseWidth, int ellipseHeight)
{
    GpRegion *region = 0;
    GpPath *path = 0;
    int t;
    if (left > right) { t = left; left = right; right = t; }
    if (top > bottom) { t = top; top = bottom; bottom = t; }
    if (ellipseWidth > right - left) ellipseWidth = right - left;
    if (ellipseHeight > bottom - top) ellipseHeight = bottom - top;
    if (ellipseWidth < 2 || ellipseHeight < 2) {
        int rect[4] = { left, top, right - left, bottom - top };
        return GdipCreateRegionRectI(rect, &region) == 0 ? region : 0;
    }
    if (GdipCreatePath(0, &path) != 0)
        return 0;
    GdipAddPathArcI(path, left, top, ellipseWidth, ellipseHeight, 180, 90);
    GdipAddPathArcI(path, right - ellipseWidth, top, ellipseWidth, ellipseHeight, 270, 90);
    GdipAddPathArcI(path, right - ellipseWidth, bottom - ellipseHeight, ellipseWidth, ellipseHeight, 0, 90);
    GdipAddPathArcI(path, left, bottom - ellipseHeight, ellipseWidth, ellipseHeight, 90, 90);
    GdipClosePathFigure(path);
    if (GdipCreateRegionPath(path, &region) != 0)
        region = 0;
    GdipDeletePath(path);
    return region;
}

int DeleteObject(void *hObject) { return hObject != 0 && GdipDeleteRegion(hObject) == 0; }

/* Xlib, from libX11.so.6 (the few calls the drags need). */
typedef unsigned long Window;
typedef unsigned long Atom;
typedef void Display;
extern Display *XOpenDisplay(const char *name);
extern int XCloseDisplay(Display *d);
extern int XQueryTree(Display *d, Window w, Window *root, Window *parent, Window **children, unsigned *n);
extern int XQueryPointer(Display *d, Window w, Window *root, Window *child, int *rx, int *ry, int *wx, int *wy, unsigned *mask);
extern int XGetGeometry(Display *d, Window w, Window *root, int *x, int *y, unsigned *width, unsigned *height, unsigned *border, unsigned *depth);
extern int XMoveWindow(Display *d, Window w, int x, int y);
extern int XResizeWindow(Display *d, Window w, unsigned width, unsigned height);
extern Atom XInternAtom(Display *d, const char *name, int onlyIfExists);
extern int XGetWindowProperty(Display *d, Window w, Atom property, long offset, long length, int del, Atom reqType,
                              Atom *type, int *format, unsigned long *items, unsigned long *after, unsigned char **data);
extern int XFlush(Display *d);
extern int XFree(void *data);
#define Button1Mask (1 << 8)

static Window parent_of(Display *d, Window w, Window *root)
{
    Window parent = 0, *kids = 0;
    unsigned n;
    if (!XQueryTree(d, w, root, &parent, &kids, &n))
        return 0;
    if (kids) XFree(kids);
    return parent;
}

/* Mono's embedding API, from the mono executable that loaded this library. */
typedef void MonoObject;
extern void *mono_image_loaded(const char *name);
extern void *mono_class_from_name(void *image, const char *nameSpace, const char *name);
extern void *mono_class_get_method_from_name(void *klass, const char *name, int paramCount);
extern MonoObject *mono_runtime_invoke(void *method, void *obj, void **params, MonoObject **exc);

/* Control.FromHandle(hWnd).Location = (x, y): Mono keeps a child's place itself, so the control
   is moved through it and its Location follows. The two methods are looked up once. */
static void set_location(void *hWnd, int x, int y)
{
    static void *from_handle, *location;
    int point[2] = { x, y };
    void *args[1] = { &hWnd };
    MonoObject *exc = 0, *c;
    if (!location) {
        void *control = mono_class_from_name(mono_image_loaded("System.Windows.Forms"), "System.Windows.Forms", "Control");
        if (!control)
            return;
        from_handle = mono_class_get_method_from_name(control, "FromHandle", 1);
        location = mono_class_get_method_from_name(control, "set_Location", 1);
    }
    c = mono_runtime_invoke(from_handle, 0, args, &exc);
    args[0] = point;
    if (c && !exc)
        mono_runtime_invoke(location, c, args, &exc);
}

/*
 * Moves (resize = 0) or resizes from its bottom-right corner (resize = 1) the window that hWnd
 * names, with the pointer, until the left button is up. Mono gives each control two X windows:
 * its handle and, around it, the whole window, which is what moves and resizes. A form's whole
 * window is a child of the root or, under a window manager, has the WM_STATE the manager gives
 * the windows it frames; a form moves with its frame, a child control within its parent.
 */
static void drag_window(Window hWnd, int resize)
{
    Display *d = XOpenDisplay(0);
    Window root, parent, child, target;
    Atom type = 0;
    int format;
    unsigned long items, after;
    unsigned char *state = 0;
    unsigned width, height, border, depth, mask;
    int x, y, px, py, nx, ny, wx, wy, w, h, form;
    if (!d)
        return;
    parent = parent_of(d, hWnd, &root);
    target = parent && parent != root ? parent : hWnd;
    parent = parent_of(d, target, &root);
    XGetWindowProperty(d, target, XInternAtom(d, "WM_STATE", 0), 0, 1, 0, 0, &type, &format, &items, &after, &state);
    if (state) XFree(state);
    form = parent == root || type;
    if (!resize && type)   /* framed by a window manager: its frame moves */
        while (parent && parent != root) { target = parent; parent = parent_of(d, target, &root); }
    XGetGeometry(d, target, &root, &x, &y, &width, &height, &border, &depth);
    XQueryPointer(d, root, &root, &child, &px, &py, &wx, &wy, &mask);
    while (mask & Button1Mask) {
        usleep(10000);
        if (!XQueryPointer(d, root, &root, &child, &nx, &ny, &wx, &wy, &mask)) break;
        if (resize) {
            w = (int)width + nx - px;
            h = (int)height + ny - py;
            XResizeWindow(d, target, w > 1 ? w : 1, h > 1 ? h : 1);
        } else if (form) {
            XMoveWindow(d, target, x + nx - px, y + ny - py);
        } else {
            set_location((void *)hWnd, x + nx - px, y + ny - py);
        }
        XFlush(d);
    }
    XCloseDisplay(d);
}

int ReleaseCapture(void) { return 1; }

int LockWindowUpdate(intptr_t hWnd) { (void)hWnd; return 1; }

intptr_t SendMessage(void *hWnd, unsigned int msg, uintptr_t wParam, intptr_t lParam)
{
    (void)lParam;
    if (msg == 0x112 && (wParam & 0xFFF0) == 0xF010)   /* WM_SYSCOMMAND, SC_MOVE */
        drag_window((Window)hWnd, 0);
    else if (msg == 0xA1 && wParam == 17)               /* WM_NCLBUTTONDOWN, HTBOTTOMRIGHT */
        drag_window((Window)hWnd, 1);
    return 0;
}

#define DWM_E_COMPOSITIONDISABLED ((int32_t)0x80263001u)

int32_t DwmIsCompositionEnabled(int *enabled)
{
    *enabled = 0;
    return 0;
}

int32_t DwmSetWindowAttribute(void *hWnd, int attribute, const void *value, int size)
{
    (void)hWnd; (void)attribute; (void)value; (void)size;
    return DWM_E_COMPOSITIONDISABLED;
}

int32_t DwmExtendFrameIntoClientArea(void *hWnd, const void *margins)
{
    (void)hWnd; (void)margins;
    return DWM_E_COMPOSITIONDISABLED;
}
