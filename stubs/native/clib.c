/* CLib.DLL stand-in: the printer maker's colour conversion (RGB to CMYK) and error diffusion
 * that make the printer's image files. A device part that is not rebuilt: the calls do nothing
 * and return 0, leaving the output buffers as the caller made them. */
#include "winstubs.h"

EXPORT short CLibCMM(void *formula, void *rgb, void *cmyk, short w, short h) { (void)formula, (void)rgb, (void)cmyk, (void)w, (void)h; return 0; }
EXPORT short CLibEDInit(void *param, void *err, short w) { (void)param, (void)err, (void)w; return 0; }
EXPORT short CLibED(void *param, void *err, void *cmyk, void *out, short w, short h) { (void)param, (void)err, (void)cmyk, (void)out, (void)w, (void)h; return 0; }
