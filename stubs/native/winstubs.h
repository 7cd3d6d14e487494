/* Stand-in for the Windows DLLs (gdi32, user32, kernel32) and the printer maker's DLLs
 * (LDN550BR, CFTAPIMG, CFTAPPRN, D5500PRN): one shared library, libwinstubs.so, that Mono maps
 * every DLL name to (<dllmap> lines in src/App.config). Shared declarations of its parts. */
#ifndef WINSTUBS_H
#define WINSTUBS_H
#include <stdint.h>

#define EXPORT __attribute__((visibility("default")))

typedef int32_t BOOL;
typedef struct { int32_t left, top, right, bottom; } RECT;
typedef struct { int32_t x, y; } POINT;
typedef struct { int32_t cx, cy; } SIZE;

/* Handles are positive ints of this library's own; an HDC is the truncated pointer Mono gives
 * for Graphics.GetHdc (never dereferenced), or a DC made here (CreateCompatibleDC, PrintStart). */

/* Printer DCs (D5500PRN PrintStart) record every drawing call made on them, one line each;
 * PrintEnd writes the recorded lines out. Screen DCs draw nothing. */
int dc_is_printer(int hdc);
void dc_record(int hdc, const char *fmt, ...) __attribute__((format(printf, 2, 3)));
/* Creates a printer DC that records (gdi.c); printer.c owns what happens at PrintEnd. */
int dc_create_printer(void);
/* The recorded lines of a printer DC, joined by '\n' (owned by gdi.c, valid until the DC is
 * deleted). */
const char *dc_recorded(int hdc);
void dc_delete(int hdc);
/* A rectangle (two corners) from logical to device units of the DC: printer DCs record device
 * units, the print resolution that the program maps its page to. */
RECT dc_lp2dp(int hdc, int l, int t, int r, int b);

/* DIBs of the image library (image.c) have the handles DIB_HANDLE_BASE + n; dib_free frees one
 * and returns 1, or returns 0 if h is no DIB (kernel32 GlobalFree frees DIBs through it). */
#define DIB_HANDLE_BASE 0x00D10000
int dib_free(int h);

/* A region's bounding box and GDI region type (1 empty, 2 rectangle, 3 other), 0 for no region
 * (gdi.c; user.c invalidates by it). */
int rgn_box(int hrgn, RECT *box);

#endif
