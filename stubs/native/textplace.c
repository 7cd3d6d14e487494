/* Stand-in for the printer maker's text placing library CFTAPPRN.dll: TextPlace and TextPlaceX,
 * the functions the program calls. Nothing is drawn; on a printer DC the text is recorded. In fit
 * mode TextPlaceX gives the text's extent along its line, from the metrics of the font selected
 * into the DC (gdi32 GetTextMetricsA): a single-byte character takes the average character width,
 * any other character twice that, and rightCharPitch comes between characters. */
#include <string.h>
#include "winstubs.h"

struct textmetric { int32_t tmHeight, tmAscent, tmDescent, tmInternalLeading, tmExternalLeading,
                    tmAveCharWidth, rest[5]; uint8_t chars[9]; };
int32_t GetTextMetricsA(int32_t hdc, struct textmetric *tm);

static int32_t place(int32_t hdc, const char *fn, RECT *r, const char *s, uint8_t windowsFont,
                     int32_t leftPitch, int32_t rightPitch, uint8_t textPos, uint8_t esc,
                     uint8_t orient, int32_t linePitch)
{
    char text[2048], *t = text;
    for (; s && *s && t < text + sizeof text - 3; s++)           /* one line: CR LF as \n */
        if (*s == '\n') { *t++ = '\\'; *t++ = 'n'; } else if (*s != '\r') *t++ = *s;
    *t = 0;
    RECT d = dc_lp2dp(hdc, r->left, r->top, r->right, r->bottom);
    if (dc_is_printer(hdc))
        dc_record(hdc, "%s %d %d %d %d font %d pitch %d %d pos %d esc %d orient %d line %d text %s",
                  fn, d.left, d.top, d.right, d.bottom, windowsFont, leftPitch, rightPitch,
                  textPos, esc, orient, linePitch, text);
    return 1;
}

EXPORT int32_t TextPlace(int32_t hdc, RECT *r, const char *s, uint8_t windowsFont,
                         int32_t leftPitch, int32_t rightPitch, uint8_t textPos, uint8_t esc,
                         uint8_t orient, int32_t linePitch)
{
    return place(hdc, "TextPlace", r, s, windowsFont, leftPitch, rightPitch, textPos, esc, orient,
                 linePitch);
}

/* leftPitch 1 is the fit mode: the widest line's extent is returned and nothing is placed. */
EXPORT int32_t TextPlaceX(int32_t hdc, RECT *r, const char *s, uint8_t windowsFont,
                          int32_t leftPitch, int32_t rightPitch, uint8_t textPos, uint8_t esc,
                          uint8_t orient, int32_t linePitch)
{
    struct textmetric tm;
    int32_t w = 0, max = 0, n = 0;
    if (leftPitch != 1)
        return place(hdc, "TextPlaceX", r, s, windowsFont, leftPitch, rightPitch, textPos, esc,
                     orient, linePitch);
    memset(&tm, 0, sizeof tm);
    if (!s || !GetTextMetricsA(hdc, &tm)) return 0;
    for (;; s++) {
        if (!*s || *s == '\r' || *s == '\n') {
            if (n) w += rightPitch * (n - 1);
            if (w > max) max = w;
            if (!*s) return max;
            w = n = 0;
        } else if (((uint8_t)*s & 0xC0) != 0x80) {              /* first byte of a UTF-8 char */
            w += (uint8_t)*s < 0x80 ? tm.tmAveCharWidth : 2 * tm.tmAveCharWidth;
            n++;
        }
    }
}
