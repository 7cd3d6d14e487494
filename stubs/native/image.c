/* Stand-in for the printer maker's image library CFTAPIMG.DLL: the functions the program calls.
 * A DIB is held in memory as a packed DIB, a BITMAPINFOHEADER followed by 24-bit bottom-up rows
 * (each padded to 4 bytes), whatever the depth of the BMP it was read from. Its handle is
 * DIB_HANDLE_BASE + n (winstubs.h). Nothing is drawn; DrawDIB is recorded on a printer DC.
 *
 * Image section of a layout file (DibAddFile appends it at the end of the file, ReadDibFile reads
 * it from the offset the program passes, formheader.offset1), little-endian:
 *   "DIBS"                    4 bytes
 *   count                     int32, the image slots that follow, in the order of DIBHANDLE
 *   count times: size         int32, bytes of the packed DIB that follows (0: no image)
 *                packed DIB   size bytes, as held in memory (above)
 */
#define _GNU_SOURCE
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include "winstubs.h"

typedef struct {
    int32_t biSize, biWidth, biHeight;
    int16_t biPlanes, biBitCount;
    int32_t biCompression, biSizeImage, biXPelsPerMeter, biYPelsPerMeter, biClrUsed, biClrImportant;
} BITMAPINFOHEADER;

typedef struct {
    int32_t lfHeight, lfWidth, lfEscapement, lfOrientation, lfWeight;
    uint8_t lfItalic, lfUnderline, lfStrikeOut, lfCharSet, lfOutPrecision, lfClipPrecision,
            lfQuality, lfPitchAndFamily;
    char lfFaceName[32];
} LOGFONTA;

#define STRIDE(w) (((w) * 3 + 3) & ~3)

static BITMAPINFOHEADER **dibs;
static int ndibs;

static BITMAPINFOHEADER *dib_get(int h)
{
    h -= DIB_HANDLE_BASE;
    return h >= 0 && h < ndibs ? dibs[h] : NULL;
}

static int dib_add(BITMAPINFOHEADER *b)
{
    int i;
    if (!b) return 0;
    for (i = 0; i < ndibs && dibs[i]; i++) ;
    if (i == ndibs) {
        dibs = realloc(dibs, (ndibs + 16) * sizeof *dibs);
        memset(dibs + ndibs, 0, 16 * sizeof *dibs);
        ndibs += 16;
    }
    dibs[i] = b;
    return DIB_HANDLE_BASE + i;
}

int dib_free(int h)
{
    BITMAPINFOHEADER *b = dib_get(h);
    if (!b) return 0;
    free(b);
    dibs[h - DIB_HANDLE_BASE] = NULL;
    return 1;
}

static BITMAPINFOHEADER *dib_alloc(int w, int h)
{
    BITMAPINFOHEADER *b = calloc(1, sizeof *b + (size_t)STRIDE(w) * h);
    if (!b) return NULL;
    b->biSize = sizeof *b;
    b->biWidth = w;
    b->biHeight = h;
    b->biPlanes = 1;
    b->biBitCount = 24;
    b->biSizeImage = STRIDE(w) * h;
    return b;
}

/* The pixel at x, y counted from the top. */
static uint8_t *pixel(BITMAPINFOHEADER *b, int x, int y)
{
    return (uint8_t *)(b + 1) + (size_t)(b->biHeight - 1 - y) * STRIDE(b->biWidth) + x * 3;
}

/* The program's paths use backslashes. */
static FILE *open_path(const char *path, const char *mode)
{
    char p[4096], *c;
    snprintf(p, sizeof p, "%s", path);
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    return fopen(p, mode);
}

static uint32_t le32(const uint8_t *p) { return p[0] | p[1] << 8 | p[2] << 16 | (uint32_t)p[3] << 24; }

/* Reads an uncompressed BMP of 1, 4, 8, 24 or 32 bits; NULL for anything else (a JPEG too). */
static BITMAPINFOHEADER *read_bmp(const char *path)
{
    FILE *f = open_path(path, "rb");
    uint8_t *d = NULL, *pal, *row;
    long n;
    BITMAPINFOHEADER *b = NULL;
    int w, h, bpp, comp, stride, x, y, v;
    if (!f) return NULL;
    if (fseek(f, 0, SEEK_END) == 0 && (n = ftell(f)) > 54 && (d = malloc(n)) != NULL) {
        rewind(f);
        if (fread(d, 1, n, f) != (size_t)n) n = 0;
    }
    fclose(f);
    if (!d || n <= 54 || d[0] != 'B' || d[1] != 'M' || le32(d + 14) < 40) goto done;
    w = (int32_t)le32(d + 18);
    h = (int32_t)le32(d + 22);
    bpp = d[28] | d[29] << 8;
    comp = le32(d + 30);
    stride = ((w * bpp + 31) / 32) * 4;
    pal = d + 14 + le32(d + 14);
    if (w <= 0 || h == 0 || (comp != 0 && !(comp == 3 && bpp == 32))
        || (bpp != 1 && bpp != 4 && bpp != 8 && bpp != 24 && bpp != 32)
        || le32(d + 10) + (long)stride * abs(h) > (unsigned long)n || !(b = dib_alloc(w, abs(h))))
        goto done;
    for (y = 0; y < abs(h); y++) {
        row = d + le32(d + 10) + (size_t)stride * (h > 0 ? h - 1 - y : y);
        for (x = 0; x < w; x++) {
            uint8_t *o = pixel(b, x, y);
            if (bpp >= 24) { memcpy(o, row + x * (bpp / 8), 3); continue; }
            v = (row[x * bpp / 8] >> (8 - bpp - (x * bpp) % 8)) & ((1 << bpp) - 1);
            if (pal + v * 4 + 3 <= d + n) memcpy(o, pal + v * 4, 3);
        }
    }
done:
    free(d);
    return b;
}

/* A copy turned clockwise by q quarter turns. */
static BITMAPINFOHEADER *rotate(BITMAPINFOHEADER *s, int q)
{
    int w = s->biWidth, h = s->biHeight, x, y;
    BITMAPINFOHEADER *b = q % 2 ? dib_alloc(h, w) : dib_alloc(w, h);
    if (!b) return NULL;
    b->biXPelsPerMeter = q % 2 ? s->biYPelsPerMeter : s->biXPelsPerMeter;
    b->biYPelsPerMeter = q % 2 ? s->biXPelsPerMeter : s->biYPelsPerMeter;
    for (y = 0; y < b->biHeight; y++)
        for (x = 0; x < b->biWidth; x++)
            memcpy(pixel(b, x, y), q == 1 ? pixel(s, y, h - 1 - x) : q == 2 ? pixel(s, w - 1 - x, h - 1 - y)
                   : q == 3 ? pixel(s, w - 1 - y, x) : pixel(s, x, y), 3);
    return b;
}

EXPORT int32_t OpenDIB(const char *file, uint8_t direction)
{
    BITMAPINFOHEADER *b = read_bmp(file), *r;
    if (b && direction % 4) {
        r = rotate(b, direction % 4);
        free(b);
        b = r;
    }
    return dib_add(b);
}

EXPORT int32_t DIBRotation(int32_t hDib, int32_t q)
{
    BITMAPINFOHEADER *b = dib_get(hDib);
    return b ? dib_add(rotate(b, q & 3)) : 0;
}

EXPORT int32_t GetDibInfo(int32_t hDib, BITMAPINFOHEADER *bi)
{
    BITMAPINFOHEADER *b = dib_get(hDib);
    if (!b) return 0;
    *bi = *b;
    return 1;
}

EXPORT int32_t DrawDIB(int32_t hdc, int32_t x, int32_t y, int32_t w, int32_t h, int32_t hDib,
                       int32_t rop)
{
    BITMAPINFOHEADER *b = dib_get(hDib);
    if (!b) return 0;
    RECT d = dc_lp2dp(hdc, x, y, x + w, y + h);
    if (dc_is_printer(hdc))
        dc_record(hdc, "DrawDIB %d %d %d %d bitmap %d x %d rop %#x", d.left, d.top,
                  d.right - d.left, d.bottom - d.top, b->biWidth, b->biHeight, rop);
    return 1;
}

EXPORT int32_t DibAddFile(const char *file, const int32_t *hDib)
{
    FILE *f;
    int32_t n = 255, i, size;
    while (n > 0 && !dib_get(hDib[n - 1])) n--;
    if (n == 0 || !(f = open_path(file, "ab"))) return 0;
    fwrite("DIBS", 1, 4, f);
    fwrite(&n, 4, 1, f);
    for (i = 0; i < n; i++) {
        BITMAPINFOHEADER *b = dib_get(hDib[i]);
        size = b ? (int32_t)sizeof *b + b->biSizeImage : 0;
        fwrite(&size, 4, 1, f);
        if (b) fwrite(b, 1, size, f);
    }
    return fclose(f) == 0 ? n : 0;
}

EXPORT int32_t ReadDibFile(const char *file, int32_t *hDib, int32_t pos)
{
    FILE *f = open_path(file, "rb");
    char magic[4];
    int32_t n = 0, i, size;
    BITMAPINFOHEADER h, *b;
    if (!f) return 0;
    if (fseek(f, pos, SEEK_SET) || fread(magic, 1, 4, f) != 4 || memcmp(magic, "DIBS", 4)
        || fread(&n, 4, 1, f) != 1 || n < 0 || n > 255)
        n = 0;
    for (i = 0; i < n; i++) {
        if (fread(&size, 4, 1, f) != 1) break;
        if (size == 0) { hDib[i] = 0; continue; }
        if (size < (int32_t)sizeof h || fread(&h, sizeof h, 1, f) != 1 || h.biBitCount != 24
            || h.biWidth <= 0 || h.biHeight <= 0 || h.biSizeImage != STRIDE(h.biWidth) * h.biHeight
            || size != (int32_t)sizeof h + h.biSizeImage
            || !(b = dib_alloc(h.biWidth, h.biHeight)))
            break;
        *b = h;
        if (fread(b + 1, 1, b->biSizeImage, f) != (size_t)b->biSizeImage) { free(b); break; }
        hDib[i] = dib_add(b);
    }
    fclose(f);
    return i == n ? n : 0;
}

/* Charset and pitch of a face, told plainly from its name. */
EXPORT int32_t GetFontInfo(int32_t hdc, const char *face, LOGFONTA *lf)
{
    const char *c;
    (void)hdc;
    if (!face || !*face) return 0;
    memset(lf, 0, sizeof *lf);
    snprintf(lf->lfFaceName, sizeof lf->lfFaceName, "%s", face);
    for (c = face; *c && !(*c & 0x80); c++) ;
    lf->lfCharSet = *c ? 128 : 0;                      /* SHIFTJIS_CHARSET : ANSI_CHARSET */
    lf->lfPitchAndFamily = strcasestr(face, "mono") || strcasestr(face, "courier")
        || strcasestr(face, "fixed") ? 0x31 : 0x02;   /* FIXED_PITCH | FF_MODERN : VARIABLE_PITCH */
    return 1;
}
