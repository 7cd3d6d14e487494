/* Stand-in for the printer maker's barcode library LDN550BR.DLL: the functions the program calls.
 * GetBarcodeWidth works out the width of the bars from the data and BARCODEINFO by each
 * symbology's public structure; nothing is drawn (BarcodePrintCA is recorded on a printer DC).
 *
 * BARCODEINFO as BarcodeInfoSet (modPaint) fills it:
 *   barType 0 EAN-13 / JAN-13, 1 EAN-8 / JAN-8 (module = magnification / 1000 * 0.33 mm),
 *   2 CODE39, 3 NW-7 (Codabar), 7 ITF, 10 CODE128 (bBbarPrint = start code: 0 B, 1 A, 2 C,
 *   3 auto, 7 EAN-128), -1 not printable. For the others NarrowbarWidth is in micrometres,
 *   WidePerNarrow and GapPerNarrow in tenths of the narrow bar, QuietZone in narrow bars a side.
 * Widths are returned in the program's logical units, twips (1440 to the inch). */
#include <math.h>
#include <string.h>
#include <ctype.h>
#include "winstubs.h"

typedef struct {
    int16_t barType, magnification, NarrowbarWidth, WidePerNarrow, GapPerNarrow, QuietZone;
    int32_t bPrnDir, bCheck, bCharPrint, bCheckPrint, bBbarPrint;
    int16_t StartChar, StopChar, BarWidthAdj;
    uint8_t CharPos, specialChar;
    int16_t errorPercentage;
} BARCODEINFO;

static const char C39[] = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%";
static const char NW7[] = "0123456789-$:/.+ABCD";

static int digits(const char *s, int n)
{
    int i = 0;
    while (i < n && isdigit((unsigned char)s[i])) i++;
    return i;
}

/* CODE128 symbols between the start and the check character; -1 if a character cannot be coded.
 * The start code chooses the first code set; runs of four or more digits go to set C. */
static int code128_symbols(const char *s, int n, int start)
{
    int i = 0, count = 0, set;
    if (start == 7) count++;                                  /* FNC1 of EAN-128 */
    set = start == 1 ? 'A' : start == 0 ? 'B' : start == 2 ? 'C'
        : (digits(s, n) >= 4 || (digits(s, n) == n && n % 2 == 0)) ? 'C' : 'B';
    while (i < n) {
        int run = digits(s + i, n - i);
        unsigned char c = s[i];
        if (start == 7 && (c == '(' || c == ')')) { i++; continue; }  /* AI brackets, not coded */
        if (c > 127) return -1;
        if (set == 'C') {
            if (run >= 2) { count++; i += 2; } else { set = 'B'; count++; }
            continue;
        }
        if (run >= 4 && (run == n - i || run >= 6 || i == 0)) {
            if (run % 2) { count++; i++; }
            set = 'C'; count++;
            continue;
        }
        count += (set == 'A' ? c >= 96 : c < 32) ? 2 : 1;    /* a shift for the other set */
        i++;
    }
    return count;
}

/* Width of the bars in narrow bars (modules); -1 if the data cannot be coded. */
static double bar_units(const BARCODEINFO *bi, const char *s)
{
    int n = (int)strlen(s), i, k, check = bi->bCheck != 0;
    double r = bi->WidePerNarrow / 10.0, g = bi->GapPerNarrow / 10.0, w = 0;
    if (n == 0) return -1;
    switch (bi->barType) {
    case 0: case 1:                                           /* EAN-13 95, EAN-8 67 modules */
        return digits(s, n) == n ? (bi->barType == 0 ? 95 : 67) : -1;
    case 2:                                                   /* CODE39: 3 wide of 9 + gap */
        if (n >= 2 && s[0] == '*' && s[n - 1] == '*') { s++; n -= 2; }
        for (i = 0; i < n; i++) if (!s[i] || !strchr(C39, s[i])) return -1;
        k = n + 2 + check;
        return k * (3 * r + 6) + (k - 1) * g;
    case 3: {                                                 /* NW-7: 7 elements, 2 or 3 wide */
        int sum = 0, v, ends = 0;                             /* start/stop A-D in the data */
        for (i = 0; i < n; i++) {
            const char *p = s[i] ? strchr(NW7, toupper((unsigned char)s[i])) : NULL;
            if (!p) return -1;
            v = (int)(p - NW7);
            if (i == 0) ends = v >= 16;
            if ((v >= 16) != (ends && (i == 0 || i == n - 1))) return -1;
            sum += v;
            w += v < 12 ? 2 * r + 5 : 3 * r + 4;
        }
        k = ends ? n : n + 2;                                 /* else start and stop A are added */
        if (!ends) w += 2 * (3 * r + 4);
        if (check) w += (16 - sum % 16) % 16 < 12 ? 2 * r + 5 : 3 * r + 4;
        return w + (k + check - 1) * g;
    }
    case 7:                                                   /* ITF: digits in pairs, 2 of 5 wide */
        if (digits(s, n) != n) return -1;
        k = n + check;
        k += k % 2;
        return 4 + k * (2 * r + 3) + r + 2;
    case 10:                                                  /* CODE128: 11 modules, stop 13 */
        k = code128_symbols(s, n, bi->bBbarPrint);
        return k < 0 ? -1 : 11 * (k + 2) + 13;
    }
    return -1;
}

/* Narrow bar (module) width in logical units. */
static double narrow(const BARCODEINFO *bi)
{
    double um = bi->barType <= 1 ? bi->magnification * 0.33 : bi->NarrowbarWidth;
    return um * 1440.0 / 25400.0;
}

EXPORT int32_t GetBarcodeWidth(const char *s, BARCODEINFO *bi, int16_t n, int16_t mode)
{
    double u = s ? bar_units(bi, s) : -1;
    (void)n; (void)mode;
    if (u < 0) return 0;
    return (int32_t)lround((u + 2.0 * bi->QuietZone) * narrow(bi));
}

/* Only the 1-D codes are offered; their bar height is the height asked for. */
EXPORT int32_t GetBarcodeHeight(BARCODEINFO *bi, int16_t height, const char *s)
{
    (void)bi; (void)s;
    return height;
}

EXPORT int32_t BarcodePrintCA(int32_t hdc, int16_t x, int16_t y, int16_t h, BARCODEINFO *bi,
                              const char *s, int16_t dpi, RECT *r, uint8_t windowsFont,
                              int16_t leftCharPitch, int16_t rightCharPitch)
{
    int32_t w = GetBarcodeWidth(s, bi, 0, 0);
    if (w == 0) return 0;
    RECT d = dc_lp2dp(hdc, r->left, r->top, r->right, r->bottom);
    if (dc_is_printer(hdc))
        dc_record(hdc, "BarcodePrintCA %d %d width %d height %d type %d dir %d text %d font %d "
                  "pitch %d %d dpi %d rect %d %d %d %d data %s", x, y, w, h, bi->barType,
                  bi->bPrnDir, bi->bCharPrint, windowsFont, leftCharPitch, rightCharPitch, dpi,
                  d.left, d.top, d.right, d.bottom, s);
    return 1;
}
