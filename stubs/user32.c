/* Stand-in for the two calls that frmMag makes into Windows' user32 (GetDC and ReleaseDC), built
 * as libuser32.so for Mono on X11. A device context here is what Mono's own gdi32 map (libgdiplus)
 * takes as one: a libgdiplus graphics, so that its BitBlt can copy from it. */
#include <X11/Xlib.h>

int GdipCreateFromXDrawable_linux(Drawable d, Display *dpy, void **graphics);
int GdipDeleteGraphics(void *graphics);

static Display *display;

/* frmMag asks only for hWnd 0, the whole screen: the X display's root window. */
void *GetDC(int hWnd)
{
    void *graphics = NULL;

    if (display == NULL)
        display = XOpenDisplay(NULL);
    if (display == NULL)
        return NULL;
    GdipCreateFromXDrawable_linux(DefaultRootWindow(display), display, &graphics);
    return graphics;
}

int ReleaseDC(int hWnd, void *hDC)
{
    return hDC != NULL && GdipDeleteGraphics(hDC) == 0;
}
