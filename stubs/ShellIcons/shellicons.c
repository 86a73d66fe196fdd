/*
 * Stand-in for the two Windows functions ExtractIcon.vb calls (Shell32 SHGetFileInfo and
 * User32 DestroyIcon), which Mono cannot have on Linux. SolleMex.exe.config maps both DLLs here.
 * Under Mono an icon handle is a GDI+ bitmap (Icon.FromHandle and Bitmap.FromHicon clone it),
 * so SHGetFileInfo makes a plain page icon, 16 or 32 pixels square, as a libgdiplus bitmap,
 * and DestroyIcon disposes it.
 * Built by src/SolleMex.vbproj:  gcc -shared -fPIC -o libshellicons.so shellicons.c -l:libgdiplus.so.0
 */
#include <stdint.h>

typedef void GpBitmap;
extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, uint8_t *scan0, GpBitmap **bitmap);
extern int GdipBitmapSetPixel(GpBitmap *bitmap, int x, int y, uint32_t argb);
extern int GdipDisposeImage(GpBitmap *image);

#define PixelFormat32bppARGB 0x26200A
#define SHGFI_SMALLICON 0x1

/* Only the first field of SHFILEINFO, the icon handle, is filled. */
typedef struct { void *hIcon; } SHFILEINFO;

void *SHGetFileInfo(const char *path, int attributes, SHFILEINFO *info, int size, int flags)
{
    int n = (flags & SHGFI_SMALLICON) ? 16 : 32;
    int left = n / 8, right = n - 1 - n / 8, fold = n / 4;
    GpBitmap *bitmap = 0;
    if (GdipCreateBitmapFromScan0(n, n, 0, PixelFormat32bppARGB, 0, &bitmap) != 0) return 0;
    /* A white page with a grey outline and its top right corner folded down. */
    for (int y = 0; y < n; y++)
        for (int x = 0; x < n; x++) {
            uint32_t argb = 0;
            int corner = x - (right - fold) > y;
            if (x >= left && x <= right && !corner) {
                int edge = x == left || x == right || y == 0 || y == n - 1
                        || x - (right - fold) == y || (x >= right - fold && y == fold)
                        || (x == right - fold && y <= fold);
                argb = edge ? 0xFF808080 : 0xFFFFFFFF;
                if (!edge && x > right - fold && y < fold) argb = 0xFFD0D0D0;
            }
            GdipBitmapSetPixel(bitmap, x, y, argb);
        }
    info->hIcon = bitmap;
    return (void *)1;
}

int DestroyIcon(void *icon)
{
    return GdipDisposeImage(icon) == 0;
}
