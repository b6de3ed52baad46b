/*
 * Stand-in for ocrmng.DLL, the commercial OCR engine that IdrEngine wraps, which cannot be had
 * here. Every entry point that Ocrmng.cs declares is answered, and the work is handed on to
 * Tesseract 5 (layout analysis, recognition, orientation) and Leptonica (images, skew, noise,
 * trapezoid correction). Everything returned is computed from the image given.
 *
 * What no served package does gets the plainest honest behaviour:
 *  - a table region is one row with one cell covering it, recognised as text;
 *  - handwriting is recognised with the printed-text model;
 *  - the pattern and post-processing dictionaries are accepted when the file exists (else the
 *    file-open error) and are not used; the processing-mode flags are kept, not used;
 *  - kanji of JIS levels 1 and 2 are not told apart in the character classes.
 *
 * Return codes follow the engine: 0 is success, any other value is an IDR error code
 * (IDRSaveImageCS: 0 is failure). Paths may carry "\" separators, which are read as "/".
 */
#define _GNU_SOURCE
#include <math.h>
#include <pthread.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <leptonica/allheaders.h>
#include <tesseract/capi.h>

enum { ERR_PARAMETER = 2, ERR_RECOG_AREA = 3, ERR_IMAGE = 0x12, ERR_DICTLOAD = 0x200,
       ERR_F_OPEN = 0x601, ERR_F_DATA = 0x607 };
enum { CAT_NONE = -1, CAT_IMAGE = 2, CAT_TABLE = 3, CAT_DIAG = 4, CAT_FIELD = 5, CAT_TEXT = 6 };
enum { HALF_WIDTH = 0x2000, CONFIRMED = 0x8000, CONFIRMED_AT = 60, MAX_CAND = 10, PAD = 10 };

typedef struct { int16_t left, top, width, height; } CSRect;
typedef struct { uint64_t hThis; int32_t x, y, width, height; uint32_t charInf;
                 int32_t Color, FontSize; uint32_t dwEffects; } CSCandInf;
typedef struct { int16_t code; uint32_t value; } CharCand;
typedef struct { int32_t size, sizeImage, speedMode, secondRecog, italic, ruby, lowResolution,
                 langProcMode; uint8_t cancelLine; } IDR_MODE;
typedef struct { int32_t x, y; } IPoint;
typedef struct { IPoint topLeft, topRight, bottomRight, bottomLeft; } IDR_TrapeCoord;
typedef struct { int32_t color; int16_t width, style; } TableLine;
typedef struct { int32_t color; int16_t hAlignment, vAlignment;
                 TableLine left, top, right, bottom; } CellInfo;

/* A recognised region: its characters in reading order. A character's handle is its address;
 * its colour is 0xRRGGBB. */
typedef struct Recog Recog;
typedef struct { Recog *owner; int index; int x, y, w, h, conf; uint32_t charInf; int32_t colour;
                 int ncand; CharCand cand[MAX_CAND]; } Char;
struct Recog { int n, cap; Char *chars; };
/* A table: one row, one cell covering the table; it owns the recognitions of its cell. */
typedef struct { CSRect rect; int n, cap; uint64_t *recogs; } Table;

static pthread_mutex_t lock = PTHREAD_RECURSIVE_MUTEX_INITIALIZER_NP;
static TessBaseAPI *api, *vert, *osd;   /* text model, vertical Japanese model, orientation */
static int language;                    /* 0 Japanese, 1 English */
static PIX *image;
static IDR_MODE defaults = { 1, 1, 0, 0, 0, 0, 0, 0, 0 }, mode = { 1, 1, 0, 0, 0, 0, 0, 0, 0 };
static int charClass = 0xFFF0;
static char *userChars;
static struct { int n, next, cap; CSRect *rect; int *cat, *dir; } layout;

#define LOCKED(expr) do { pthread_mutex_lock(&lock); int r_ = (expr); pthread_mutex_unlock(&lock); return r_; } while (0)

static TessBaseAPI *open_model(const char *lang)
{
    TessBaseAPI *h = TessBaseAPICreate();
    if (TessBaseAPIInit3(h, NULL, lang) != 0) { TessBaseAPIDelete(h); return NULL; }
    TessBaseAPISetVariable(h, "lstm_choice_mode", "2");
    TessBaseAPISetVariable(h, "debug_file", "/dev/null");
    return h;
}

static void close_model(TessBaseAPI **h)
{
    if (*h) { TessBaseAPIEnd(*h); TessBaseAPIDelete(*h); *h = NULL; }
}

static char *unix_path(const char *p)
{
    char *s = strdup(p);
    for (char *c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

/* Takes ownership of pix; keeps the image at depth 1, 8 or 32 without a colormap. */
static void set_image(PIX *pix)
{
    int d = pix ? pixGetDepth(pix) : 0;
    if (pix && (pixGetColormap(pix) || (d != 1 && d != 8 && d != 32))) {
        PIX *p = pixConvertTo32(pix);
        pixDestroy(&pix);
        pix = p;
    }
    pixDestroy(&image);
    image = pix;
    layout.n = layout.next = 0;
}

/* The rectangle clipped to the image; a rectangle without size means the whole image. */
static BOX *area(const CSRect *r)
{
    int w = pixGetWidth(image), h = pixGetHeight(image);
    if (!r || r->width <= 0 || r->height <= 0) return boxCreate(0, 0, w, h);
    BOX *b = boxCreate(r->left, r->top, r->width, r->height), *c = boxClipToRectangle(b, w, h);
    boxDestroy(&b);
    return c ? c : boxCreate(0, 0, 0, 0);
}

static void prepare(TessBaseAPI *h, const CSRect *r)
{
    BOX *b = area(r);
    TessBaseAPISetImage2(h, image);
    if (pixGetXRes(image) > 0) TessBaseAPISetSourceResolution(h, pixGetXRes(image));
    TessBaseAPISetRectangle(h, b->x, b->y, b->w, b->h);
    boxDestroy(&b);
}

int IDRInitJCharRecogCS(int nSize)
{
    (void)nSize;
    pthread_mutex_lock(&lock);
    setMsgSeverity(L_SEVERITY_NONE);
    if (!api) api = open_model(language == 1 ? "eng" : "jpn");
    pthread_mutex_unlock(&lock);
    return api ? 0 : ERR_DICTLOAD;
}

int IDRInitHandCharRecogCS(void) { return IDRInitJCharRecogCS(0); }

static int close_recog_models(void)
{
    pthread_mutex_lock(&lock);
    close_model(&api);
    close_model(&vert);
    pthread_mutex_unlock(&lock);
    return 0;
}

void IDRTerminateCS(void)
{
    pthread_mutex_lock(&lock);
    close_recog_models();
    close_model(&osd);
    set_image(NULL);
    pthread_mutex_unlock(&lock);
}

static int set_language(int64_t lang)
{
    if (lang != 0 && lang != 1) return ERR_PARAMETER;
    int open = api != NULL;
    language = (int)lang;
    close_recog_models();
    return open ? IDRInitJCharRecogCS(0) : 0;
}
int IDRSetLanguageCS(int64_t lang) { LOCKED(set_language(lang)); }

void IDRGetDefaultModeCS(IDR_MODE *m) { *m = defaults; }
void IDRGetProcModeCS(IDR_MODE *m) { pthread_mutex_lock(&lock); *m = mode; pthread_mutex_unlock(&lock); }
void IDRSetProcModeCS(IDR_MODE *m) { pthread_mutex_lock(&lock); mode = *m; pthread_mutex_unlock(&lock); }

static int dictionary(const char *file)
{
    if (!file) return 0;
    char *path = unix_path(file);
    int r = access(path, R_OK) == 0 ? 0 : ERR_F_OPEN;
    free(path);
    return r;
}
int IDRCharUserCHANGE(const char *strDic) { return dictionary(strDic); }
int IDRPostProcUserCHANGE(const char *strDic) { return dictionary(strDic); }

/* ---- images ---- */

static int load_image(const char *filename, int nPage)
{
    if (!filename || nPage < 1) return ERR_PARAMETER;
    char *path = unix_path(filename);
    l_int32 format = IFF_UNKNOWN;
    PIX *pix = NULL;
    int r = 0;
    if (access(path, R_OK) != 0) r = ERR_F_OPEN;
    else {
        findFileFormat(path, &format);
        pix = L_FORMAT_IS_TIFF(format) ? pixReadTiff(path, nPage - 1) : nPage == 1 ? pixRead(path) : NULL;
        if (pix) set_image(pix); else r = ERR_F_DATA;
    }
    free(path);
    return r;
}
int IDRLoadImageCS(const char *filename, int nPage) { LOCKED(load_image(filename, nPage)); }

static uint32_t get32(const uint8_t *p) { return p[0] | p[1] << 8 | p[2] << 16 | (uint32_t)p[3] << 24; }
static void put32(uint8_t *p, uint32_t v) { p[0] = v; p[1] = v >> 8; p[2] = v >> 16; p[3] = v >> 24; }

/* ptr is a packed DIB (BITMAPINFOHEADER, colour table, pixels); NULL clears the image. */
static int dib_image(const uint8_t *dib, int xres, int yres)
{
    if (!dib) { set_image(NULL); return 0; }
    uint32_t hsize = get32(dib), comp = get32(dib + 16), size = get32(dib + 20), colours = get32(dib + 32);
    int32_t w = (int32_t)get32(dib + 4), h = (int32_t)get32(dib + 8);
    int bpp = dib[14] | dib[15] << 8;
    if (hsize < 40 || w <= 0 || h == 0 || bpp == 0) return ERR_PARAMETER;
    if (!size) size = (uint32_t)((w * bpp + 31) / 32 * 4) * (uint32_t)abs(h);
    if (!colours && bpp <= 8) colours = 1u << bpp;
    size_t off = hsize + colours * 4 + (comp == 3 ? 12 : 0), total = 14 + off + size;
    uint8_t *bmp = malloc(total);
    if (!bmp) return ERR_PARAMETER;
    memset(bmp, 0, 14);
    bmp[0] = 'B'; bmp[1] = 'M';
    put32(bmp + 2, (uint32_t)total);
    put32(bmp + 10, (uint32_t)(14 + off));
    memcpy(bmp + 14, dib, off + size);
    PIX *pix = pixReadMemBmp(bmp, total);
    free(bmp);
    if (!pix) return ERR_F_DATA;
    if (bpp == 32) {   /* Leptonica 1.82 keeps a 32-bit BMP's B, G, R order: red and blue swap back */
        PIX *red = pixGetRGBComponent(pix, COLOR_RED), *blue = pixGetRGBComponent(pix, COLOR_BLUE);
        pixSetRGBComponent(pix, blue, COLOR_RED);
        pixSetRGBComponent(pix, red, COLOR_BLUE);
        pixDestroy(&red); pixDestroy(&blue);
    }
    if (xres > 0) pixSetResolution(pix, xres, yres > 0 ? yres : xres);
    set_image(pix);
    return 0;
}
int IDRSetImageCS(void *ptr, int xres, int yres) { LOCKED(dib_image(ptr, xres, yres)); }

static int save_image(const char *filename, int nType)
{
    int format = nType == 1 ? IFF_TIFF : nType == 2 ? IFF_BMP : nType == 5 ? IFF_JFIF_JPEG : 0;
    if (!image || !filename || !format) return 0;
    char *path = unix_path(filename);
    PIX *pix = format == IFF_JFIF_JPEG && pixGetDepth(image) == 1 ? pixConvertTo8(image, 0) : pixClone(image);
    int ok = pixWrite(path, pix, format) == 0;
    pixDestroy(&pix);
    free(path);
    return ok;
}
int IDRSaveImageCS(const char *filename, int nType) { LOCKED(save_image(filename, nType)); }

static int image_rect(CSRect *rect)
{
    if (!image) return ERR_IMAGE;
    rect->left = rect->top = 0;
    rect->width = (int16_t)pixGetWidth(image);
    rect->height = (int16_t)pixGetHeight(image);
    return 0;
}
int IDRGetImageRectCS(CSRect *rect) { LOCKED(image_rect(rect)); }

/* ---- corrections ---- */

static int rotate(double rad)
{
    if (!image) return ERR_IMAGE;
    if (rad != 0) set_image(pixRotate(image, (l_float32)rad, L_ROTATE_AREA_MAP, L_BRING_IN_WHITE, 0, 0));
    return 0;
}
int IDRSlopeImageManualCS(double angle) { LOCKED(rotate(angle)); }

/* Rotates by the skew found (radians) when it is clear enough. Japanese lines of square glyphs
 * give Leptonica a confidence of about 2 to 3 where Latin text gives 4 to 6, so the angle is
 * taken from 2.0 (Leptonica's own deskew waits for 3.0); lines of a few characters stay below. */
static int auto_skew(double *angle)
{
    *angle = 0;
    if (!image) return ERR_IMAGE;
    PIX *bin = pixConvertTo1(image, 130);
    l_float32 deg = 0, conf = 0;
    if (bin && pixFindSkew(bin, &deg, &conf) == 0 && conf >= 2.0 && fabs(deg) >= 0.1) {
        *angle = deg * M_PI / 180;
        rotate(*angle);
    }
    pixDestroy(&bin);
    return 0;
}
int IDRSlopeImageAutoCS(double *angle) { LOCKED(auto_skew(angle)); }

static int rotate_orth(int quads)
{
    if (!image) return ERR_IMAGE;
    if (quads < 0 || quads > 3) return ERR_PARAMETER;
    if (quads) set_image(pixRotateOrth(image, quads));
    return 0;
}
int IDRRotateImageManualCS(int direct) { LOCKED(rotate_orth(direct)); }

/* Turns the page upright by the orientation that Tesseract's OSD finds; direct gets the
 * quarter turns made clockwise (0 when the page is upright or holds too little text). */
static int auto_rotate(int *direct)
{
    *direct = 0;
    if (!image) return ERR_IMAGE;
    if (!osd && !(osd = open_model("osd"))) return ERR_DICTLOAD;
    int deg = 0;
    float oconf = 0, sconf = 0;
    const char *script = NULL;
    prepare(osd, NULL);
    TessBaseAPISetPageSegMode(osd, PSM_OSD_ONLY);
    if (TessBaseAPIDetectOrientationScript(osd, &deg, &oconf, &script, &sconf) && deg % 360 && oconf > 0) {
        *direct = (360 - deg % 360) / 90 % 4;
        rotate_orth(*direct);
    }
    return 0;
}
int IDRRotateImageAutoCS(int *direct) { LOCKED(auto_rotate(direct)); }

/* Whitens the specks (components no larger than dotSize in both directions) in the rectangle. */
static int despeckle(const CSRect *rect, int dotSize)
{
    if (!image) return ERR_IMAGE;
    if (dotSize < 1) return ERR_PARAMETER;
    BOX *b = area(rect);
    PIX *clip = pixClipRectangle(image, b, NULL), *bin = clip ? pixConvertTo1(clip, 128) : NULL;
    PIX *specks = bin ? pixSelectBySize(bin, dotSize, dotSize, 8, L_SELECT_IF_BOTH, L_SELECT_IF_LTE, NULL) : NULL;
    int d = pixGetDepth(image);
    if (specks) pixPaintThroughMask(image, specks, b->x, b->y, d == 1 ? 0 : d == 8 ? 255 : 0xffffff00);
    pixDestroy(&specks); pixDestroy(&bin); pixDestroy(&clip); boxDestroy(&b);
    return 0;
}
int IDRClearNoiseCS(CSRect *rect, int dotSize) { LOCKED(despeckle(rect, dotSize)); }

/* The corners of the page content: the dark pixels nearest each corner of the image. */
static int trapezoid_coordinate(IDR_TrapeCoord *tc)
{
    if (!image) return ERR_IMAGE;
    PIX *bin = pixConvertTo1(image, 128);
    int w = pixGetWidth(bin), h = pixGetHeight(bin), wpl = pixGetWpl(bin), found = 0;
    l_uint32 *data = pixGetData(bin);
    IDR_TrapeCoord c = { { 0, 0 }, { w - 1, 0 }, { w - 1, h - 1 }, { 0, h - 1 } };
    for (int y = 0; y < h; y++) {
        l_uint32 *line = data + y * wpl;
        for (int x = 0; x < w; x++) {
            if (!GET_DATA_BIT(line, x)) continue;
            if (!found) { c.topLeft = c.topRight = c.bottomRight = c.bottomLeft = (IPoint){ x, y }; found = 1; }
            if (x + y < c.topLeft.x + c.topLeft.y) c.topLeft = (IPoint){ x, y };
            if (x - y > c.topRight.x - c.topRight.y) c.topRight = (IPoint){ x, y };
            if (x + y > c.bottomRight.x + c.bottomRight.y) c.bottomRight = (IPoint){ x, y };
            if (y - x > c.bottomLeft.y - c.bottomLeft.x) c.bottomLeft = (IPoint){ x, y };
        }
    }
    pixDestroy(&bin);
    *tc = c;
    return 0;
}
int IDRColor_GetTrapezoidCoordinateCS(IDR_TrapeCoord *tc) { LOCKED(trapezoid_coordinate(tc)); }

/* Maps the quadrilateral onto a width x height image, nearest pixel, outside white. */
static int trapezoid_image(const IDR_TrapeCoord *tc, int width, int height)
{
    if (!image) return ERR_IMAGE;
    if (width < 1 || height < 1) return ERR_PARAMETER;
    PTA *quad = ptaCreate(4), *rect = ptaCreate(4);
    const IPoint *p[4] = { &tc->topLeft, &tc->topRight, &tc->bottomRight, &tc->bottomLeft };
    int rx[4] = { 0, width - 1, width - 1, 0 }, ry[4] = { 0, 0, height - 1, height - 1 };
    for (int i = 0; i < 4; i++) { ptaAddPt(quad, p[i]->x, p[i]->y); ptaAddPt(rect, rx[i], ry[i]); }
    l_float32 *vc = NULL;
    int r = getProjectiveXformCoeffs(rect, quad, &vc) ? ERR_PARAMETER : 0;
    if (!r) {
        PIX *out = pixCreate(width, height, pixGetDepth(image));
        pixCopyResolution(out, image);
        pixSetBlackOrWhite(out, L_SET_WHITE);
        for (int y = 0; y < height; y++)
            for (int x = 0; x < width; x++) {
                l_int32 sx, sy;
                l_uint32 v;
                projectiveXformSampledPt(vc, x, y, &sx, &sy);
                if (pixGetPixel(image, sx, sy, &v) == 0) pixSetPixel(out, x, y, v);
            }
        set_image(out);
    }
    LEPT_FREE(vc);
    ptaDestroy(&quad); ptaDestroy(&rect);
    return r;
}
int IDRColor_TrapezoidImageCS(IDR_TrapeCoord *tc, int width, int height) { LOCKED(trapezoid_image(tc, width, height)); }

/* ---- layout ---- */

static int category(TessPolyBlockType t)
{
    switch (t) {
    case PT_FLOWING_TEXT: case PT_HEADING_TEXT: case PT_PULLOUT_TEXT: case PT_VERTICAL_TEXT:
    case PT_CAPTION_TEXT: return CAT_TEXT;
    case PT_TABLE: return CAT_TABLE;
    case PT_FLOWING_IMAGE: case PT_HEADING_IMAGE: case PT_PULLOUT_IMAGE: return CAT_IMAGE;
    case PT_HORZ_LINE: case PT_VERT_LINE: return CAT_FIELD;
    case PT_EQUATION: case PT_INLINE_EQUATION: return CAT_DIAG;
    default: return CAT_NONE;
    }
}

/* mode: 0 every direction as found, 1 horizontal, 2 vertical. */
static int layout_recog(const CSRect *rect, int lmode)
{
    if (!image) return ERR_IMAGE;
    if (!api) return ERR_DICTLOAD;
    layout.n = layout.next = 0;
    prepare(api, rect);
    TessBaseAPISetPageSegMode(api, PSM_AUTO);
    TessPageIterator *it = TessBaseAPIAnalyseLayout(api);
    if (it) do {
        int l, t, r, b;
        if (!TessPageIteratorBoundingBox(it, RIL_BLOCK, &l, &t, &r, &b)) continue;
        TessPolyBlockType type = TessPageIteratorBlockType(it);
        TessOrientation o;
        TessWritingDirection wd;
        TessTextlineOrder order;
        float deskew;
        TessPageIteratorOrientation(it, &o, &wd, &order, &deskew);
        if (layout.n == layout.cap) {
            layout.cap = layout.cap ? layout.cap * 2 : 16;
            layout.rect = realloc(layout.rect, layout.cap * sizeof *layout.rect);
            layout.cat = realloc(layout.cat, layout.cap * sizeof *layout.cat);
            layout.dir = realloc(layout.dir, layout.cap * sizeof *layout.dir);
        }
        layout.rect[layout.n] = (CSRect){ l, t, r - l, b - t };
        layout.cat[layout.n] = category(type);
        layout.dir[layout.n++] = lmode == 1 ? 0 : lmode == 2 ? 1
            : wd == WRITING_DIRECTION_TOP_TO_BOTTOM
              || (type == PT_VERTICAL_TEXT && (o == ORIENTATION_PAGE_RIGHT || o == ORIENTATION_PAGE_LEFT));
    } while (TessPageIteratorNext(it, RIL_BLOCK));
    TessPageIteratorDelete(it);
    return 0;
}
int IDRColorLayoutRecogCS(CSRect *rect, int lmode) { LOCKED(layout_recog(rect, lmode)); }

static int layout_next(CSRect *rect, int *cat, int *dir)
{
    if (layout.next >= layout.n) return -1;
    *rect = layout.rect[layout.next];
    *cat = layout.cat[layout.next];
    *dir = layout.dir[layout.next++];
    return 0;
}
int IDRLayoutIteratorCS(CSRect *rect, int *cat, int *dir) { LOCKED(layout_next(rect, cat, dir)); }

/* ---- character classes ---- */

typedef struct { char *s; size_t n, cap; } Buf;

static void put_utf8(Buf *b, unsigned u)
{
    if (b->n + 5 > b->cap) b->s = realloc(b->s, b->cap = b->cap * 2 + 64);
    if (u < 0x80) b->s[b->n++] = u;
    else if (u < 0x800) { b->s[b->n++] = 0xC0 | u >> 6; b->s[b->n++] = 0x80 | (u & 63); }
    else { b->s[b->n++] = 0xE0 | u >> 12; b->s[b->n++] = 0x80 | (u >> 6 & 63); b->s[b->n++] = 0x80 | (u & 63); }
    b->s[b->n] = 0;
}

static void put_range(Buf *b, unsigned lo, unsigned hi) { for (unsigned u = lo; u <= hi; u++) put_utf8(b, u); }

/* The characters the class bits allow, or NULL when every class is allowed. Printed classes:
 * kanji 0x30, hiragana 0x200, katakana 0x400, alphabet 0x800, numbers 0x1000, symbols 0xA000,
 * user 0x4000; handwriting has kanji at 0x100 and symbols at 0x2000. */
static char *whitelist(int cls, const char *user, int hand)
{
    int kanji = cls & (hand ? 0x100 : 0x30), hira = cls & 0x200, kata = cls & 0x400, alpha = cls & 0x800,
        num = cls & 0x1000, sym = cls & (hand ? 0x2000 : 0xA000);
    if (kanji && hira && kata && alpha && num && sym) return NULL;
    Buf b = { calloc(1, 64), 0, 64 };
    if (num) { put_range(&b, '0', '9'); put_range(&b, 0xFF10, 0xFF19); }
    if (alpha) { put_range(&b, 'A', 'Z'); put_range(&b, 'a', 'z'); put_range(&b, 0xFF21, 0xFF3A); put_range(&b, 0xFF41, 0xFF5A); }
    if (hira) { put_range(&b, 0x3041, 0x3096); put_utf8(&b, 0x30FC); }
    if (kata) { put_range(&b, 0x30A1, 0x30FC); put_range(&b, 0xFF66, 0xFF9F); }
    if (sym) {
        put_range(&b, 0x21, 0x2F); put_range(&b, 0x3A, 0x40); put_range(&b, 0x5B, 0x60); put_range(&b, 0x7B, 0x7E);
        put_range(&b, 0x3001, 0x303F); put_range(&b, 0xFF01, 0xFF0F); put_range(&b, 0xFF1A, 0xFF20);
        put_range(&b, 0xFF3B, 0xFF40); put_range(&b, 0xFF5B, 0xFF65);
    }
    if (kanji) put_range(&b, 0x4E00, 0x9FFF);
    if ((cls & 0x4000) && user) {
        size_t n = strlen(user);
        b.s = realloc(b.s, b.cap = b.n + n + 1);
        memcpy(b.s + b.n, user, n + 1);
    }
    return b.s;
}

void IDRSetCharClassCS(int cls) { pthread_mutex_lock(&lock); charClass = cls; pthread_mutex_unlock(&lock); }

void IDRSetUserDefineCharCS(const char *uc)
{
    pthread_mutex_lock(&lock);
    free(userChars);
    userChars = uc ? strdup(uc) : NULL;
    pthread_mutex_unlock(&lock);
}

/* ---- recognition ---- */

static int wide(unsigned u) { return u >= 0x100 && !(u >= 0xFF61 && u <= 0xFF9F); }

/* The mean colour (0xRRGGBB) of the dark pixels in the box of the image; 0 when there are none. */
static int32_t ink_colour(int x, int y, int w, int h)
{
    BOX *b = boxCreate(x, y, w, h);
    PIX *clip = b ? pixClipRectangle(image, b, NULL) : NULL;
    PIX *rgb = clip ? pixConvertTo32(clip) : NULL, *bin = clip ? pixConvertTo1(clip, 128) : NULL;
    double sum[3] = { 0, 0, 0 };
    int n = 0;
    for (int j = 0; rgb && bin && j < pixGetHeight(bin); j++)
        for (int i = 0; i < pixGetWidth(bin); i++) {
            l_uint32 dark = 0, v = 0;
            l_int32 r, g, bl;
            pixGetPixel(bin, i, j, &dark);
            if (!dark) continue;
            pixGetPixel(rgb, i, j, &v);
            extractRGBValues(v, &r, &g, &bl);
            sum[0] += r; sum[1] += g; sum[2] += bl; n++;
        }
    boxDestroy(&b); pixDestroy(&clip); pixDestroy(&rgb); pixDestroy(&bin);
    if (!n) return 0;
    return (int32_t)(sum[0] / n + 0.5) << 16 | (int32_t)(sum[1] / n + 0.5) << 8 | (int32_t)(sum[2] / n + 0.5);
}

static Char *add_char(Recog *rg, unsigned code, int x, int y, int w, int h, int conf)
{
    if (rg->n == rg->cap) rg->chars = realloc(rg->chars, (rg->cap = rg->cap * 2 + 16) * sizeof(Char));
    Char *c = &rg->chars[rg->n++];
    memset(c, 0, sizeof *c);
    c->x = x; c->y = y; c->w = w; c->h = h; c->conf = conf < 0 ? 0 : conf;
    c->charInf = (wide(code) ? 0 : HALF_WIDTH) | (c->conf >= CONFIRMED_AT ? CONFIRMED : 0);
    c->colour = w > 0 && h > 0 ? ink_colour(x, y, w, h) : 0;
    c->cand[0] = (CharCand){ (int16_t)code, (uint32_t)c->conf };
    c->ncand = 1;
    return c;
}

/* Decodes one UTF-8 character into UTF-16 units; returns the number of units (0 at the end). */
static int utf16(const unsigned char **p, unsigned u16[2])
{
    const unsigned char *s = *p;
    unsigned u;
    if (!*s) return 0;
    if (*s < 0x80) u = *s++;
    else if (*s < 0xE0) { u = (*s++ & 31) << 6; u |= *s ? *s++ & 63 : 0; }
    else if (*s < 0xF0) { u = (*s++ & 15) << 12; for (int i = 6; i >= 0 && *s; i -= 6) u |= (*s++ & 63) << i; }
    else { u = (*s++ & 7) << 18; for (int i = 12; i >= 0 && *s; i -= 6) u |= (*s++ & 63) << i; }
    *p = s;
    if (u < 0x10000) { u16[0] = u; return 1; }
    u -= 0x10000;
    u16[0] = 0xD800 | u >> 10;
    u16[1] = 0xDC00 | (u & 0x3FF);
    return 2;
}

/* Recognises the rectangle into a character list: words are parted by a space unless both sides
 * are wide characters, lines by CR LF. The handle is 0 when nothing is recognised. */
static int recognise(uint64_t *handle, const CSRect *rect, int dir, TessPageSegMode psm, char *allowed)
{
    *handle = 0;
    int r = 0;
    TessBaseAPI *h = api;
    if (!image) r = ERR_IMAGE;
    else if (!api) r = ERR_DICTLOAD;
    else if (dir == 1 && language == 0 && (vert || (vert = open_model("jpn_vert")))) h = vert;
    if (r) { free(allowed); return r; }
    /* The region with a few pixels of its surroundings, on a white border: Tesseract misreads
     * glyphs that touch the edge of the area. An area without dark pixels holds no text. */
    BOX *b = area(rect);
    int m = (b->w < b->h ? b->w : b->h) / 10, ox, oy;
    m = m < 2 ? 2 : m > 8 ? 8 : m;
    BOX *wide_box = boxAdjustSides(NULL, b, -m, m, -m, m);
    BOX *c = boxClipToRectangle(wide_box, pixGetWidth(image), pixGetHeight(image));
    PIX *clip = c ? pixClipRectangle(image, c, NULL) : NULL;
    PIX *bin = clip ? pixConvertTo1(clip, 128) : NULL;
    l_int32 blank = 1;
    if (bin) pixZero(bin, &blank);
    pixDestroy(&bin);
    PIX *page = !blank ? pixAddBlackOrWhiteBorder(clip, PAD, PAD, PAD, PAD, L_GET_WHITE_VAL) : NULL;
    ox = c ? c->x - PAD : 0;
    oy = c ? c->y - PAD : 0;
    boxDestroy(&b); boxDestroy(&wide_box); boxDestroy(&c); pixDestroy(&clip);
    if (!page) { free(allowed); return 0; }
    TessBaseAPISetImage2(h, page);
    if (pixGetXRes(image) > 0) TessBaseAPISetSourceResolution(h, pixGetXRes(image));
    pixDestroy(&page);
    TessBaseAPISetVariable(h, "tessedit_char_whitelist", allowed ? allowed : "");
    free(allowed);
    TessBaseAPISetPageSegMode(h, dir == 1 ? PSM_SINGLE_BLOCK_VERT_TEXT : psm);
    if (TessBaseAPIRecognize(h, NULL) != 0) return ERR_RECOG_AREA;
    Recog *rg = calloc(1, sizeof *rg);
    TessResultIterator *ri = TessBaseAPIGetIterator(h);
    if (ri) do {
        TessPageIterator *pi = TessResultIteratorGetPageIterator(ri);
        int l, t, rt, bt;
        char *text = TessResultIteratorGetUTF8Text(ri, RIL_SYMBOL);
        if (text && *text && TessPageIteratorBoundingBox(pi, RIL_SYMBOL, &l, &t, &rt, &bt)) {
            l += ox; rt += ox; t += oy; bt += oy;
            int conf = (int)(TessResultIteratorConfidence(ri, RIL_SYMBOL) + 0.5);
            const unsigned char *s = (const unsigned char *)text;
            unsigned u[2];
            int nu = utf16(&s, u);
            if (rg->n) {
                Char *prev = &rg->chars[rg->n - 1];
                int px = prev->x + prev->w;
                if (TessPageIteratorIsAtBeginningOf(pi, RIL_TEXTLINE)) {
                    add_char(rg, '\r', px, prev->y, 0, prev->h, 100);
                    add_char(rg, '\n', px, prev->y, 0, prev->h, 100);
                } else if (TessPageIteratorIsAtBeginningOf(pi, RIL_WORD) && !(wide(prev->cand[0].code & 0xFFFF) && wide(u[0])))
                    add_char(rg, ' ', px, t, l > px ? l - px : 0, bt - t, 100);
            }
            Char *first = NULL;
            do {
                for (int i = 0; i < nu; i++) {
                    Char *c = add_char(rg, u[i], l, t, rt - l, bt - t, conf);
                    if (!first) first = c;
                }
            } while ((nu = utf16(&s, u)) > 0);
            TessChoiceIterator *ci = TessResultIteratorGetChoiceIterator(ri);
            if (ci) do {
                const unsigned char *cs = (const unsigned char *)TessChoiceIteratorGetUTF8Text(ci);
                unsigned cu[2];
                if (cs && utf16(&cs, cu) && first->ncand < MAX_CAND && (uint16_t)first->cand[0].code != cu[0])
                    first->cand[first->ncand++] = (CharCand){ (int16_t)cu[0], (uint32_t)(TessChoiceIteratorConfidence(ci) + 0.5) };
            } while (TessChoiceIteratorNext(ci));
            TessChoiceIteratorDelete(ci);
        }
        TessDeleteText(text);
    } while (TessResultIteratorNext(ri, RIL_SYMBOL));
    TessResultIteratorDelete(ri);
    if (!rg->n) { free(rg); return 0; }
    for (int i = 0; i < rg->n; i++) { rg->chars[i].owner = rg; rg->chars[i].index = i; }
    *handle = (uint64_t)(uintptr_t)rg;
    return 0;
}

int IDRColorPartCharRecogCS(uint64_t *hThis, CSRect *rect, int attr, int dir)
{
    (void)attr;
    LOCKED(recognise(hThis, rect, dir, PSM_SINGLE_BLOCK, whitelist(charClass, userChars, 0)));
}

int IDRColorOneLineHandRecogCS(uint64_t *hThis, CSRect *rect, int cls, const char *uc)
{
    LOCKED(recognise(hThis, rect, 0, PSM_SINGLE_LINE, whitelist(cls, uc, 1)));
}

void IDRFreeCandInfCS(uint64_t hTop)
{
    Recog *rg = (Recog *)(uintptr_t)hTop;
    if (rg) { free(rg->chars); free(rg); }
}

static void fill(CSCandInf *c, Char *ch)
{
    *c = (CSCandInf){ (uint64_t)(uintptr_t)ch, ch->x, ch->y, ch->w, ch->h, ch->charInf, ch->colour, ch->h, 0 };
}

int IDRCreateRecogCS(CSCandInf *cand, uint64_t hThis)
{
    Recog *rg = (Recog *)(uintptr_t)hThis;
    if (!rg || !rg->n) return ERR_PARAMETER;
    fill(cand, &rg->chars[0]);
    return 0;
}

int IDRCreateRecogNextCS(CSCandInf *cand, uint64_t hThis)
{
    Char *ch = (Char *)(uintptr_t)hThis;
    if (!ch) return ERR_PARAMETER;
    if (ch->index + 1 >= ch->owner->n) return -1;
    fill(cand, &ch->owner->chars[ch->index + 1]);
    return 0;
}

int IDRGetnThNominieeCS(CharCand *cand, uint64_t hThis, int n)
{
    Char *ch = (Char *)(uintptr_t)hThis;
    if (!ch || n < 0 || n >= MAX_CAND) return ERR_PARAMETER;
    *cand = n < ch->ncand ? ch->cand[n] : (CharCand){ 0, 0 };
    return 0;
}

/* ---- tables ---- */

static int table_structure(int *rows, uint64_t *phTable, const CSRect *rect)
{
    if (!image) return ERR_IMAGE;
    Table *t = calloc(1, sizeof *t);
    BOX *b = area(rect);
    t->rect = (CSRect){ b->x, b->y, b->w, b->h };
    boxDestroy(&b);
    *rows = 1;
    *phTable = (uint64_t)(uintptr_t)t;
    return 0;
}
int IDRColorTableStructureRecogCS(int *rows, uint64_t *phTable, CSRect *rect) { LOCKED(table_structure(rows, phTable, rect)); }

int IDRColorTableColCS(int *pCol, uint64_t hTable, int row)
{
    if (!hTable || row != 0) return ERR_PARAMETER;
    *pCol = 1;
    return 0;
}

static int cell_recog(uint64_t *recog, CSRect *rect, int *dir, uint64_t hTable, int row, int col, CellInfo *cell)
{
    Table *t = (Table *)(uintptr_t)hTable;
    if (!t || row != 0 || col != 0) return ERR_PARAMETER;
    *rect = t->rect;
    *dir = 0;
    memset(cell, 0, sizeof *cell);
    int r = recognise(recog, &t->rect, 0, PSM_SINGLE_BLOCK, whitelist(charClass, userChars, 0));
    if (r == 0 && *recog) {
        if (t->n == t->cap) t->recogs = realloc(t->recogs, (t->cap = t->cap * 2 + 4) * sizeof *t->recogs);
        t->recogs[t->n++] = *recog;
    }
    return r;
}
int IDRColorCellCharRecogCS(uint64_t *recog, CSRect *rect, int *dir, uint64_t hTable, int row, int col, CellInfo *cell)
{
    LOCKED(cell_recog(recog, rect, dir, hTable, row, col, cell));
}

void IDRFreeTableInfCS(uint64_t hTable)
{
    Table *t = (Table *)(uintptr_t)hTable;
    if (!t) return;
    for (int i = 0; i < t->n; i++) IDRFreeCandInfCS(t->recogs[i]);
    free(t->recogs);
    free(t);
}
