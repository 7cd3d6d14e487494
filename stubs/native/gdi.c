/* gdi32 stand-in: device contexts and their state, GDI objects (pens, brushes, fonts, bitmaps,
 * regions) as handles of this library, regions computed for real for the hit tests, and printer
 * DCs that record each drawing call made on them. Screen DCs draw nothing: the renderer is not
 * rebuilt. See winstubs.h for the handles. */
#include "winstubs.h"
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct {
    int32_t lfHeight, lfWidth, lfEscapement, lfOrientation, lfWeight;
    uint8_t lfItalic, lfUnderline, lfStrikeOut, lfCharSet, lfOutPrecision, lfClipPrecision,
        lfQuality, lfPitchAndFamily;
    char lfFaceName[32];
} LogFont;

typedef struct {
    int32_t tmHeight, tmAscent, tmDescent, tmInternalLeading, tmExternalLeading, tmAveCharWidth,
        tmMaxCharWidth, tmWeight, tmOverhang, tmDigitizedAspectX, tmDigitizedAspectY;
    uint8_t tmFirstChar, tmLastChar, tmDefaultChar, tmBreakChar, tmItalic, tmUnderlined,
        tmStruckOut, tmPitchAndFamily, tmCharSet;
} TextMetric;

typedef struct { int32_t style, color, hatch; } LogBrush;

/* A region: a rectangle, a polygon with its fill mode, or two regions combined. */
enum { R_RECT, R_POLY, R_COMB };
typedef struct Rgn {
    int kind, n, mode; /* mode: the polygon's fill mode or the combine mode */
    RECT r;
    POINT *pt;
    struct Rgn *a, *b;
} Rgn;

enum { O_PEN = 1, O_BRUSH, O_FONT, O_BITMAP, O_REGION, O_DC };
typedef struct {
    int type;
    union {
        struct { int style, width, color; } pen;
        LogBrush brush;
        LogFont font;
        SIZE bmp;
        Rgn *rgn;
    } u;
} Obj;

/* Stock objects (GetStockObject index i) are handles 1..NSTOCK; index 19 stands for the default
 * 1x1 bitmap of a new DC. Objects made here are handles FIRST, FIRST+1, ... never reused. */
#define NSTOCK 20
#define FIRST 0x100
static Obj stock[NSTOCK];
static Obj **objs;
static int nobjs, capobjs;

static Obj *get(int h)
{
    if (h >= 1 && h <= NSTOCK) {
        Obj *o = &stock[h - 1];
        if (!o->type) {
            int i = h - 1;
            o->type = i <= 5 ? O_BRUSH : i <= 8 ? O_PEN : i == 19 ? O_BITMAP : i <= 17 && i != 9 && i != 15 ? O_FONT : 0;
            if (o->type == O_FONT) {
                o->u.font.lfHeight = 16;
                strcpy(o->u.font.lfFaceName, "System");
            }
            if (o->type == O_BITMAP) o->u.bmp.cx = o->u.bmp.cy = 1;
        }
        return o->type ? o : NULL;
    }
    return h >= FIRST && h - FIRST < nobjs ? objs[h - FIRST] : NULL;
}

static int add(int type)
{
    if (nobjs == capobjs) objs = realloc(objs, (capobjs = capobjs ? capobjs * 2 : 256) * sizeof *objs);
    objs[nobjs] = calloc(1, sizeof(Obj));
    objs[nobjs]->type = type;
    return FIRST + nobjs++;
}

/* Device contexts, keyed by the int handle the caller passes. */
typedef struct DC {
    int h, printer, map, bk, rop, text, pen, brush, font, bmp;
    POINT vorg, cur;
    SIZE wext, vext;
    char *rec;
    size_t len, cap;
    struct DC *next;
} DC;
static DC *dcs;

static DC *newdc(int h, int printer)
{
    DC *d = calloc(1, sizeof *d);
    d->h = h, d->printer = printer, d->map = 1 /* MM_TEXT */, d->bk = 2 /* OPAQUE */;
    d->rop = 13 /* R2_COPYPEN */, d->pen = 8 /* BLACK_PEN */, d->brush = 1 /* WHITE_BRUSH */;
    d->font = 14 /* SYSTEM_FONT */, d->bmp = 20;
    d->wext.cx = d->wext.cy = d->vext.cx = d->vext.cy = 1;
    d->next = dcs;
    return dcs = d;
}

/* A screen DC (Graphics.GetHdc) is met here for the first time when it is used. */
static DC *dc(int h)
{
    if (!h) return NULL;
    for (DC *d = dcs; d; d = d->next)
        if (d->h == h) return d;
    return newdc(h, 0);
}

int dc_is_printer(int hdc) { DC *d = dc(hdc); return d && d->printer; }
int dc_create_printer(void) { return newdc(add(O_DC), 1)->h; }
const char *dc_recorded(int hdc) { DC *d = dc(hdc); return d && d->rec ? d->rec : ""; }

void dc_record(int hdc, const char *fmt, ...)
{
    DC *d = dc(hdc);
    if (!d || !d->printer) return;
    va_list ap;
    va_start(ap, fmt);
    int n = vsnprintf(NULL, 0, fmt, ap);
    va_end(ap);
    if (d->len + n + 2 > d->cap) d->rec = realloc(d->rec, d->cap = (d->len + n + 2) * 2);
    va_start(ap, fmt);
    vsnprintf(d->rec + d->len, n + 1, fmt, ap);
    va_end(ap);
    d->len += n;
    d->rec[d->len++] = '\n';
    d->rec[d->len] = 0;
}

void dc_delete(int hdc)
{
    for (DC **p = &dcs; *p; p = &(*p)->next)
        if ((*p)->h == hdc) {
            DC *d = *p;
            *p = d->next;
            free(d->rec);
            free(d);
            break;
        }
    Obj *o = get(hdc);
    if (o && o->type == O_DC) free(o), objs[hdc - FIRST] = NULL;
}

EXPORT int CreateCompatibleDC(int hdc) { (void)hdc; return newdc(add(O_DC), 0)->h; }
EXPORT BOOL DeleteDC(int hdc) { Obj *o = get(hdc); if (!o || o->type != O_DC) return 0; dc_delete(hdc); return 1; }

/* ---- mapping: MM_TEXT (1) maps one to one; MM_ANISOTROPIC (8) by the extents; other modes are
 * not asked for and map like MM_TEXT. */
EXPORT int SetMapMode(int hdc, int mode)
{
    DC *d = dc(hdc);
    if (!d) return 0;
    int old = d->map;
    d->map = mode;
    if (mode != 8) d->wext.cx = d->wext.cy = d->vext.cx = d->vext.cy = 1;
    return old;
}

EXPORT BOOL SetViewportOrgEx(int hdc, int x, int y, POINT *old)
{
    DC *d = dc(hdc);
    if (!d) return 0;
    if (old) *old = d->vorg;
    d->vorg.x = x, d->vorg.y = y;
    return 1;
}

static BOOL setext(int hdc, int x, int y, SIZE *old, int window)
{
    DC *d = dc(hdc);
    if (!d) return 0;
    SIZE *e = window ? &d->wext : &d->vext;
    if (old) *old = *e;
    if (d->map == 8 && x && y) e->cx = x, e->cy = y;
    return 1;
}
EXPORT BOOL SetWindowExtEx(int hdc, int x, int y, SIZE *old) { return setext(hdc, x, y, old, 1); }
EXPORT BOOL SetViewportExtEx(int hdc, int x, int y, SIZE *old) { return setext(hdc, x, y, old, 0); }

static int muldiv(int a, int b, int c)
{
    int64_t p = (int64_t)a * b;
    return (int)((p < 0) != (c < 0) ? (p - c / 2) / c : (p + c / 2) / c);
}

EXPORT BOOL LPtoDP(int hdc, POINT *pt, int n)
{
    DC *d = dc(hdc);
    if (!d) return 0;
    for (int i = 0; i < n; i++) {
        pt[i].x = muldiv(pt[i].x, d->vext.cx, d->wext.cx) + d->vorg.x;
        pt[i].y = muldiv(pt[i].y, d->vext.cy, d->wext.cy) + d->vorg.y;
    }
    return 1;
}

/* ---- other DC state, each setter returning the previous value */
#define SETTER(name, field) \
    EXPORT int name(int hdc, int v) { DC *d = dc(hdc); if (!d) return 0; int o = d->field; d->field = v; return o; }
SETTER(SetBkMode, bk)
SETTER(SetROP2, rop)
SETTER(SetTextColor, text)

EXPORT int GetDeviceCaps(int hdc, int index)
{
    (void)hdc;
    return index == 12 /* BITSPIXEL */ ? 24 : index == 14 /* PLANES */ ? 1 : 0;
}

/* ---- objects */
EXPORT int GetStockObject(int i) { return i >= 0 && i < NSTOCK - 1 && get(i + 1) ? i + 1 : 0; }

EXPORT int CreatePen(int style, int width, int color)
{
    int h = add(O_PEN);
    Obj *o = get(h);
    o->u.pen.style = style, o->u.pen.width = width, o->u.pen.color = color;
    return h;
}

EXPORT int CreateBrushIndirect(const LogBrush *lb) { int h = add(O_BRUSH); get(h)->u.brush = *lb; return h; }
EXPORT int CreateFontIndirectA(const LogFont *lf) { int h = add(O_FONT); get(h)->u.font = *lf; return h; }

EXPORT int CreateFontA(int height, int width, int esc, int orient, int weight, int italic,
                       int underline, int strike, int charset, int outprec, int clipprec,
                       int quality, int pitch, const char *face)
{
    LogFont lf = {height, width, esc, orient, weight, italic, underline, strike, charset,
                  outprec, clipprec, quality, pitch, ""};
    if (face) snprintf(lf.lfFaceName, sizeof lf.lfFaceName, "%s", face);
    return CreateFontIndirectA(&lf);
}

static int bitmap(int w, int h) { int b = add(O_BITMAP); get(b)->u.bmp = (SIZE){w, h}; return b; }
EXPORT int CreateBitmap(int w, int h, int planes, int bpp, const void *bits) { (void)planes, (void)bpp, (void)bits; return bitmap(w, h); }
EXPORT int CreateCompatibleBitmap(int hdc, int w, int h) { (void)hdc; return bitmap(w, h); }

static void rgn_free(Rgn *r);

EXPORT BOOL DeleteObject(int h)
{
    Obj *o = get(h);
    if (!o || o->type == O_DC) return 0;
    if (h <= NSTOCK) return 1;
    if (o->type == O_REGION) rgn_free(o->u.rgn);
    free(o);
    objs[h - FIRST] = NULL;
    return 1;
}

EXPORT int SelectObject(int hdc, int h)
{
    DC *d = dc(hdc);
    Obj *o = get(h);
    if (!d || !o) return 0;
    int *slot = o->type == O_PEN ? &d->pen : o->type == O_BRUSH ? &d->brush
              : o->type == O_FONT ? &d->font : o->type == O_BITMAP ? &d->bmp : NULL;
    if (!slot) return o->type == O_REGION ? 2 /* SIMPLEREGION: a clip region, not kept */ : 0;
    int old = *slot;
    *slot = h;
    return old;
}

static const LogFont *selfont(DC *d)
{
    Obj *o = get(d->font);
    return o && o->type == O_FONT ? &o->u.font : &get(14)->u.font;
}

/* Metrics of the selected font in its own logical units: a negative height is the character
 * height, which gets 15% internal leading on top; ascent is 80% of the cell. */
EXPORT BOOL GetTextMetricsA(int hdc, TextMetric *tm)
{
    DC *d = dc(hdc);
    if (!d) return 0;
    const LogFont *lf = selfont(d);
    int h = lf->lfHeight < 0 ? muldiv(-lf->lfHeight, 115, 100) : lf->lfHeight ? lf->lfHeight : 16;
    memset(tm, 0, sizeof *tm);
    tm->tmHeight = h;
    tm->tmAscent = muldiv(h, 80, 100);
    tm->tmDescent = h - tm->tmAscent;
    tm->tmInternalLeading = lf->lfHeight < 0 ? h + lf->lfHeight : h - muldiv(h, 100, 115);
    tm->tmAveCharWidth = lf->lfWidth ? lf->lfWidth : (h - tm->tmInternalLeading) / 2;
    tm->tmMaxCharWidth = lf->lfWidth ? 2 * lf->lfWidth : h - tm->tmInternalLeading;
    tm->tmWeight = lf->lfWeight ? lf->lfWeight : 400;
    tm->tmDigitizedAspectX = tm->tmDigitizedAspectY = 96;
    tm->tmFirstChar = 0x20, tm->tmLastChar = 0xFF, tm->tmDefaultChar = '?', tm->tmBreakChar = ' ';
    tm->tmItalic = lf->lfItalic, tm->tmUnderlined = lf->lfUnderline, tm->tmStruckOut = lf->lfStrikeOut;
    tm->tmPitchAndFamily = lf->lfPitchAndFamily, tm->tmCharSet = lf->lfCharSet;
    return 1;
}

EXPORT int GetTextFaceA(int hdc, int n, char *face)
{
    DC *d = dc(hdc);
    if (!d || n <= 0 || !face) return 0;
    snprintf(face, n, "%s", selfont(d)->lfFaceName);
    return (int)strlen(face);
}

/* ---- drawing: recorded on printer DCs (in device units), nothing on screen DCs */
RECT dc_lp2dp(int hdc, int l, int t, int r, int b)
{
    POINT p[2] = {{l, t}, {r, b}};
    LPtoDP(hdc, p, 2);
    return (RECT){p[0].x, p[0].y, p[1].x, p[1].y};
}

EXPORT BOOL Rectangle(int hdc, int l, int t, int r, int b)
{
    RECT d = dc_lp2dp(hdc, l, t, r, b);
    dc_record(hdc, "Rectangle %d %d %d %d", d.left, d.top, d.right, d.bottom);
    return dc(hdc) != NULL;
}

EXPORT BOOL Ellipse(int hdc, int l, int t, int r, int b)
{
    RECT d = dc_lp2dp(hdc, l, t, r, b);
    dc_record(hdc, "Ellipse %d %d %d %d", d.left, d.top, d.right, d.bottom);
    return dc(hdc) != NULL;
}

EXPORT BOOL RoundRect(int hdc, int l, int t, int r, int b, int w, int h)
{
    RECT d = dc_lp2dp(hdc, l, t, r, b), c = dc_lp2dp(hdc, 0, 0, w, h);
    dc_record(hdc, "RoundRect %d %d %d %d %d %d", d.left, d.top, d.right, d.bottom,
              c.right - c.left, c.bottom - c.top);
    return dc(hdc) != NULL;
}

EXPORT BOOL MoveToEx(int hdc, int x, int y, POINT *old)
{
    DC *d = dc(hdc);
    if (!d) return 0;
    if (old) *old = d->cur;
    d->cur.x = x, d->cur.y = y;
    return 1;
}

EXPORT BOOL LineTo(int hdc, int x, int y)
{
    DC *d = dc(hdc);
    if (!d) return 0;
    RECT p = dc_lp2dp(hdc, d->cur.x, d->cur.y, x, y);
    dc_record(hdc, "Line %d %d %d %d", p.left, p.top, p.right, p.bottom);
    d->cur.x = x, d->cur.y = y;
    return 1;
}

EXPORT BOOL StretchBlt(int hdc, int x, int y, int w, int h, int src, int sx, int sy, int sw, int sh, int rop)
{
    RECT d = dc_lp2dp(hdc, x, y, x + w, y + h);
    dc_record(hdc, "StretchBlt %d %d %d %d from %d %d %d %d rop %x", d.left, d.top,
              d.right - d.left, d.bottom - d.top, sx, sy, sw, sh, rop);
    return dc(hdc) && dc(src);
}

/* ---- regions */
static void rgn_free(Rgn *r)
{
    if (!r) return;
    rgn_free(r->a), rgn_free(r->b);
    free(r->pt);
    free(r);
}

static Rgn *rgn_copy(const Rgn *s)
{
    if (!s) return NULL;
    Rgn *r = malloc(sizeof *r);
    *r = *s;
    if (s->pt) r->pt = memcpy(malloc(s->n * sizeof(POINT)), s->pt, s->n * sizeof(POINT));
    r->a = rgn_copy(s->a), r->b = rgn_copy(s->b);
    return r;
}

static Rgn *rgnof(int h) { Obj *o = get(h); return o && o->type == O_REGION ? o->u.rgn : NULL; }

static int region(Rgn *r) { int h = add(O_REGION); get(h)->u.rgn = r; return h; }

EXPORT int CreateRectRgn(int x1, int y1, int x2, int y2)
{
    Rgn *r = calloc(1, sizeof *r);
    r->kind = R_RECT;
    r->r = (RECT){x1 < x2 ? x1 : x2, y1 < y2 ? y1 : y2, x1 < x2 ? x2 : x1, y1 < y2 ? y2 : y1};
    return region(r);
}

EXPORT int CreatePolygonRgn(const POINT *pt, int n, int fill)
{
    if (n < 3) return 0;
    Rgn *r = calloc(1, sizeof *r);
    r->kind = R_POLY, r->n = n, r->mode = fill;
    r->pt = memcpy(malloc(n * sizeof *pt), pt, n * sizeof *pt);
    return region(r);
}

static int in(const Rgn *r, int x, int y)
{
    if (r->kind == R_RECT) return x >= r->r.left && x < r->r.right && y >= r->r.top && y < r->r.bottom;
    if (r->kind == R_COMB) {
        int a = in(r->a, x, y), b = r->b ? in(r->b, x, y) : 0;
        switch (r->mode) {
        case 1: return a && b;  /* RGN_AND */
        case 2: return a || b;  /* RGN_OR */
        case 3: return a != b;  /* RGN_XOR */
        case 4: return a && !b; /* RGN_DIFF */
        default: return a;      /* RGN_COPY */
        }
    }
    /* Polygon: the point's centre against each edge; ALTERNATE (1) counts crossings, WINDING (2)
     * sums the edges' directions. */
    double px = x + 0.5, py = y + 0.5;
    int cross = 0, wind = 0;
    for (int i = 0; i < r->n; i++) {
        POINT p = r->pt[i], q = r->pt[(i + 1) % r->n];
        if ((p.y <= py) == (q.y <= py)) continue;
        if (px < p.x + (py - p.y) * (q.x - p.x) / (double)(q.y - p.y)) cross++, wind += q.y > p.y ? 1 : -1;
    }
    return r->mode == 2 ? wind != 0 : cross & 1;
}

EXPORT BOOL PtInRegion(int h, int x, int y) { Rgn *r = rgnof(h); return r && in(r, x, y); }

#define MIN(a, b) ((a) < (b) ? (a) : (b))
#define MAX(a, b) ((a) > (b) ? (a) : (b))
static int empty(RECT b) { return b.left >= b.right || b.top >= b.bottom; }

static RECT box(const Rgn *r)
{
    if (r->kind == R_RECT) return r->r;
    if (r->kind == R_POLY) {
        RECT b = {r->pt[0].x, r->pt[0].y, r->pt[0].x, r->pt[0].y};
        for (int i = 1; i < r->n; i++) {
            b.left = MIN(b.left, r->pt[i].x), b.right = MAX(b.right, r->pt[i].x);
            b.top = MIN(b.top, r->pt[i].y), b.bottom = MAX(b.bottom, r->pt[i].y);
        }
        return b;
    }
    RECT a = box(r->a), c;
    if (r->mode == 4 || r->mode == 5) return a; /* RGN_DIFF, RGN_COPY */
    c = box(r->b);
    if (r->mode == 1) return (RECT){MAX(a.left, c.left), MAX(a.top, c.top), MIN(a.right, c.right), MIN(a.bottom, c.bottom)};
    if (empty(a) || empty(c)) return empty(a) ? c : a;
    return (RECT){MIN(a.left, c.left), MIN(a.top, c.top), MAX(a.right, c.right), MAX(a.bottom, c.bottom)};
}

/* The region's bounding box and type (1 NULLREGION, 2 SIMPLEREGION, 3 COMPLEXREGION); 0 if h is
 * no region. */
int rgn_box(int h, RECT *out)
{
    Rgn *r = rgnof(h);
    if (!r) return 0;
    *out = box(r);
    if (empty(*out)) return *out = (RECT){0, 0, 0, 0}, 1;
    return r->kind == R_RECT ? 2 : 3;
}

EXPORT int CombineRgn(int dest, int h1, int h2, int mode)
{
    Obj *o = get(dest);
    Rgn *a = rgnof(h1), *b = rgnof(h2);
    if (!o || o->type != O_REGION || !a || mode < 1 || mode > 5 || (mode != 5 && !b)) return 0;
    Rgn *r;
    if (mode == 5) r = rgn_copy(a);
    else {
        r = calloc(1, sizeof *r);
        r->kind = R_COMB, r->mode = mode, r->a = rgn_copy(a), r->b = rgn_copy(b);
    }
    rgn_free(o->u.rgn);
    o->u.rgn = r;
    RECT bx;
    return rgn_box(dest, &bx);
}
