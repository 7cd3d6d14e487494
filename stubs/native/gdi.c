/* gdi32 stand-in: device contexts and their state (see winstubs.h). */
#include "winstubs.h"
