/* Stand-in for D5500PRN.dll, the label printer's driver. PrintStart opens a printer DC on an
 * installed CUPS printer; gdi.c records every drawing call made on it. PrintEnd writes the
 * recorded page as text: to FORMATINFO_760.OverlayFile when FormOverlay is 3 (the .ofe overlay
 * of Save), else as a job to that CUPS printer. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <cups/cups.h>
#include "winstubs.h"

/* FORMATINFO_760 (modDef) as Mono marshals it: OverlayFile is ByValTStr 128, reserve
 * ByValArray 4. */
typedef struct {
    int16_t cpsMedia, cpsMGLength, cpsWidth, cpsLength, cpsTop, cpsBottom, cpsLeft, cpsRight;
    int16_t cpsMountLeft, cpsMountRight, Orientation, Rotate, OverlayMode, FormOverlay;
    char OverlayFile[128];
    int16_t Cutter, CutterInterval;
    int32_t reserve[4];
} FORMATINFO_760;

/* What PrintStart was given, kept per printer DC until PrintEnd. */
typedef struct print_job {
    int hdc;
    char printer[256], title[256], overlay_file[129];
    int overlay;
    struct print_job *next;
} print_job;

static print_job *jobs;

EXPORT int32_t PrintStart(const char *printer, const char *job_name, FORMATINFO_760 *fi)
{
    cups_dest_t *dests;
    int n, installed;
    print_job *j;
    char *p;

    if (!printer || !*printer) /* no output printer: cupsGetDest would take the default */
        return 0;
    n = cupsGetDests(&dests);
    installed = cupsGetDest(printer, NULL, n, dests) != NULL;
    cupsFreeDests(n, dests);
    if (!installed)
        return 0;
    j = calloc(1, sizeof *j);
    j->hdc = dc_create_printer();
    snprintf(j->printer, sizeof j->printer, "%s", printer);
    snprintf(j->title, sizeof j->title, "%s", job_name ? job_name : "");
    j->overlay = fi->FormOverlay == 3;
    memcpy(j->overlay_file, fi->OverlayFile, sizeof fi->OverlayFile);
    for (p = j->overlay_file; *p; p++)
        if (*p == '\\')
            *p = '/';
    j->next = jobs;
    jobs = j;
    return j->hdc;
}

/* Sends the page to the CUPS printer as plain text: a raw queue passes it on unchanged, a queue
 * with a text driver (as on a file device, which CUPS leaves empty for raw jobs) prints it. */
static int send_job(const print_job *j, const char *page)
{
    int id = cupsCreateJob(CUPS_HTTP_DEFAULT, j->printer, j->title, 0, NULL);

    if (!id || cupsStartDocument(CUPS_HTTP_DEFAULT, j->printer, id, j->title, CUPS_FORMAT_TEXT, 1)
                   != HTTP_STATUS_CONTINUE)
        return 0;
    cupsWriteRequestData(CUPS_HTTP_DEFAULT, page, strlen(page));
    return cupsFinishDocument(CUPS_HTTP_DEFAULT, j->printer) == IPP_STATUS_OK;
}

EXPORT int16_t PrintEnd(int32_t hdc)
{
    print_job **pj, *j;
    const char *page;
    FILE *f;
    int ok;

    for (pj = &jobs; *pj && (*pj)->hdc != hdc; pj = &(*pj)->next)
        ;
    if (!(j = *pj))
        return 0;
    *pj = j->next;
    page = dc_recorded(hdc);
    if (j->overlay) {
        ok = (f = fopen(j->overlay_file, "w")) != NULL;
        if (ok) {
            fputs(page, f);
            ok = fclose(f) == 0;
        }
    } else {
        ok = send_job(j, page);
    }
    dc_delete(hdc);
    free(j);
    return ok;
}
