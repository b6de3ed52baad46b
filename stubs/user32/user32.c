/*
 * Stand-in for the user32.dll and gdi32.dll calls of IdrEngine's User32 class, which Windows
 * would answer. Engine.SetBmp(Bitmap) uses them to turn Bitmap.GetHbitmap() into a packed DIB.
 * Under Mono that handle is a GDI+ bitmap of libgdiplus, so the pixels are read from it here and
 * handed out as a 32-bit bottom-up DIB. Only the members User32 declares.
 */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

typedef struct { int32_t x, y, width, height; } GpRect;
/* GDI+ BitmapData, with room for the fields libgdiplus keeps after the public ones. */
typedef struct { uint32_t width, height; int32_t stride, format; uint8_t *scan0; uintptr_t reserved; char more[128]; } BitmapData;
typedef struct { int32_t size, width, height; uint16_t planes, bitCount; uint32_t compression;
                 int32_t sizeImage, xPels, yPels; uint32_t used, important; } BitmapInfoHeader;
typedef struct { void *selected; } DC;

extern int GdipGetImageWidth(void *image, uint32_t *width);
extern int GdipGetImageHeight(void *image, uint32_t *height);
extern int GdipBitmapLockBits(void *bitmap, const GpRect *rect, uint32_t flags, int32_t format, BitmapData *data);
extern int GdipBitmapUnlockBits(void *bitmap, BitmapData *data);
extern int GdipDisposeImage(void *image);

enum { LOCK_READ = 1, FORMAT_32BPP_ARGB = 0x26200A };

void *GetDC(void *hWnd) { (void)hWnd; static DC screen; return &screen; }
int ReleaseDC(void *hWnd, void *hDC) { (void)hWnd; (void)hDC; return 1; }
void *CreateCompatibleDC(void *hDC) { (void)hDC; return calloc(1, sizeof(DC)); }
int DeleteDC(void *hDC) { free(hDC); return 1; }

void *SelectObject(void *hDC, void *obj)
{
    DC *dc = hDC;
    void *old = dc->selected;
    dc->selected = obj;
    return old;
}

/* The handles that reach here are the GDI+ bitmaps GetHbitmap made for the caller. */
int DeleteObject(void *obj) { return obj && GdipDisposeImage(obj) == 0; }

/* 32-bit pixels carry no colour table. */
unsigned GetDIBColorTable(void *hDC, unsigned start, int entries, void *colors)
{
    (void)hDC; (void)start; (void)entries; (void)colors;
    return 0;
}

/* Without bits: fills the header with the bitmap's format (32 bits, BI_RGB, bottom-up). With
 * bits: copies the scan lines start .. start+lines-1, counted from the bottom. */
int GetDIBits(void *hDC, void *hBitmap, unsigned start, int lines, void *bits, BitmapInfoHeader *bi, unsigned usage)
{
    (void)hDC; (void)usage;
    uint32_t w, h;
    if (!hBitmap || GdipGetImageWidth(hBitmap, &w) || GdipGetImageHeight(hBitmap, &h)) return 0;
    if (!bits) {
        bi->width = (int32_t)w;
        bi->height = (int32_t)h;
        bi->planes = 1;
        bi->bitCount = 32;
        bi->compression = 0;
        bi->sizeImage = (int32_t)(w * 4 * h);
        bi->used = bi->important = 0;
        return (int)h;
    }
    if (bi->bitCount != 32 || bi->compression != 0) return 0;
    GpRect all = { 0, 0, (int32_t)w, (int32_t)h };
    BitmapData data;
    memset(&data, 0, sizeof data);
    if (GdipBitmapLockBits(hBitmap, &all, LOCK_READ, FORMAT_32BPP_ARGB, &data)) return 0;
    int copied = 0;
    for (; copied < lines && start + copied < h; copied++)
        memcpy((uint8_t *)bits + (size_t)copied * w * 4, data.scan0 + (size_t)(h - 1 - start - copied) * data.stride, w * 4);
    GdipBitmapUnlockBits(hBitmap, &data);
    return copied;
}
