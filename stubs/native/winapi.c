/*
 * Stand-in for the few Windows DLL functions SYDENEX calls by P/Invoke (gdi32, user32, dwmapi),
 * which Linux does not have. SYDENEX.dll.config maps those DLL names to this library for Mono.
 * Only the called functions are here:
 *   gdi32   CreateRoundRectRgn  a rounded-rectangle region made with libgdiplus, whose Region.FromHrgn
 *                               takes an HRGN as its own GpRegion*
 *   user32  ReleaseCapture, LockWindowUpdate  succeed
 *           SendMessage         the window drag (WM_SYSCOMMAND, SC_MOVE|HTCAPTION) has no window
 *                               manager loop to enter here: it returns 0, as a handled message does
 *   dwmapi  desktop composition is off: DwmIsCompositionEnabled says so and the frame calls refuse
 */
#include <stdint.h>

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

int ReleaseCapture(void) { return 1; }

int LockWindowUpdate(intptr_t hWnd) { (void)hWnd; return 1; }

intptr_t SendMessage(void *hWnd, unsigned int msg, uintptr_t wParam, intptr_t lParam)
{
    (void)hWnd; (void)msg; (void)wParam; (void)lParam;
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
