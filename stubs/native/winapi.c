/*
 * Stand-in for the few Windows DLL functions SYDENEX calls by P/Invoke (gdi32, user32, dwmapi),
 * which Linux does not have. SYDENEX.dll.config maps those DLL names to this library for Mono.
 * Only the called functions are here:
 *   gdi32   CreateRoundRectRgn  a rounded-rectangle region made with libgdiplus, whose Region.FromHrgn
 *                               takes an HRGN as its own GpRegion*
 *   user32  ReleaseCapture, LockWindowUpdate  succeed
 *           SendMessage         the window drag (WM_SYSCOMMAND, SC_MOVE|HTCAPTION): as on Windows it
 *                               returns once the left button is up, having moved the window (the
 *                               top-level X window holding hWnd, Mono's handles being X windows)
 *                               with the pointer; other messages are not handled and give 0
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

/* Xlib, from libX11.so.6 (the few calls the drag needs). */
typedef unsigned long Window;
typedef void Display;
extern Display *XOpenDisplay(const char *name);
extern int XCloseDisplay(Display *d);
extern Window XDefaultRootWindow(Display *d);
extern int XQueryTree(Display *d, Window w, Window *root, Window *parent, Window **children, unsigned *n);
extern int XQueryPointer(Display *d, Window w, Window *root, Window *child, int *rx, int *ry, int *wx, int *wy, unsigned *mask);
extern int XGetGeometry(Display *d, Window w, Window *root, int *x, int *y, unsigned *width, unsigned *height, unsigned *border, unsigned *depth);
extern int XMoveWindow(Display *d, Window w, int x, int y);
extern int XFlush(Display *d);
extern int XFree(void *data);
#define Button1Mask (1 << 8)

static void drag_window(Window w)
{
    Display *d = XOpenDisplay(0);
    Window root, parent, child, *kids, top = w;
    unsigned n, width, height, border, depth, mask;
    int x, y, px, py, nx, ny, wx, wy;
    if (!d)
        return;
    while (XQueryTree(d, top, &root, &parent, &kids, &n)) {
        if (kids) XFree(kids);
        if (!parent || parent == root) break;
        top = parent;
    }
    XGetGeometry(d, top, &root, &x, &y, &width, &height, &border, &depth);
    XQueryPointer(d, root, &root, &child, &px, &py, &wx, &wy, &mask);
    while (mask & Button1Mask) {
        usleep(10000);
        if (!XQueryPointer(d, root, &root, &child, &nx, &ny, &wx, &wy, &mask)) break;
        XMoveWindow(d, top, x + nx - px, y + ny - py);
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
        drag_window((Window)hWnd);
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
