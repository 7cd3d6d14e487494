/* kernel32 stand-in: the INI file functions on a real file (Windows paths: backslashes become
 * slashes, folders are made when writing), the C string calls, GlobalFree and OpenFile. Strings
 * come as UTF-8 and the INI file is kept in UTF-8. */
#define _GNU_SOURCE
#include "winstubs.h"
#include <ctype.h>
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <unistd.h>

static char *unix_path(const char *p)
{
    char *s = strdup(p ? p : "");
    for (char *c = s; *c; c++)
        if (*c == '\\') *c = '/';
    return s;
}

/* ---- INI files: read as lines without their line ends */
static int readlines(const char *file, char ***out)
{
    char *path = unix_path(file), *line = NULL, **l = NULL;
    FILE *f = fopen(path, "rb");
    size_t cap = 0;
    ssize_t len;
    int n = 0;
    while (f && (len = getline(&line, &cap, f)) >= 0) {
        while (len && (line[len - 1] == '\n' || line[len - 1] == '\r')) line[--len] = 0;
        l = realloc(l, (n + 1) * sizeof *l);
        l[n++] = strdup(line);
    }
    if (f) fclose(f);
    free(line), free(path);
    *out = l;
    return n;
}

static void freelines(char **l, int n)
{
    while (n--) free(l[n]);
    free(l);
}

/* Whether s, less its surrounding blanks, is name (INI names ignore case). */
static int same(const char *s, const char *end, const char *name)
{
    while (s < end && isspace((unsigned char)*s)) s++;
    while (end > s && isspace((unsigned char)end[-1])) end--;
    return name && (size_t)(end - s) == strlen(name) && !strncasecmp(s, name, end - s);
}

/* 0 if the line is no section header, 1 if it heads another section, 2 if it heads sec. */
static int header(const char *line, const char *sec)
{
    while (isspace((unsigned char)*line)) line++;
    const char *e = strchr(line, ']');
    return *line != '[' || !e ? 0 : 1 + same(line + 1, e, sec);
}

/* The value part of a "key=value" line for key, or NULL. */
static const char *value(const char *line, const char *key)
{
    const char *eq = strchr(line, '=');
    return eq && same(line, eq, key) ? eq + 1 : NULL;
}

/* Finds section sec: its header line *s (-1 if missing) and the line *e after it; returns the
 * line of key in it or -1. */
static int find(char **l, int n, const char *sec, const char *key, int *s, int *e)
{
    int k = -1;
    *s = -1, *e = n;
    for (int i = 0; i < n; i++) {
        int h = header(l[i], sec);
        if (*s >= 0 && h) return *e = i, k;
        if (h == 2) *s = i;
        else if (*s >= 0 && k < 0 && key && value(l[i], key)) k = i;
    }
    return k;
}

/* The length in characters, which the callers take from the string Mono gives back. */
static int chars(const char *s)
{
    int n = 0;
    for (; *s; s++) n += (*s & 0xC0) != 0x80;
    return n;
}

/* Copies the value of key (blanks and quotes around it removed), or def when there is none. */
EXPORT int GetPrivateProfileStringA(const char *sec, const char *key, const char *def, char *buf,
                                    int size, const char *file)
{
    char **l;
    int s, e, n, k;
    if (!buf || size <= 0) return 0;
    n = readlines(file, &l);
    k = find(l, n, sec, key, &s, &e);
    const char *v = k >= 0 ? value(l[k], key) : def ? def : "";
    while (k >= 0 && isspace((unsigned char)*v)) v++;
    size_t len = strlen(v);
    while (len && isspace((unsigned char)v[len - 1])) len--;
    if (k >= 0 && len >= 2 && (*v == '"' || *v == '\'') && v[len - 1] == *v) v++, len -= 2;
    if (len > (size_t)size - 1)
        for (len = size - 1; len && (v[len] & 0xC0) == 0x80; len--) {}
    memcpy(buf, v, len);
    buf[len] = 0;
    freelines(l, n);
    return chars(buf);
}

EXPORT int GetPrivateProfileIntA(const char *sec, const char *key, int def, const char *file)
{
    char **l;
    int s, e, n = readlines(file, &l), k = find(l, n, sec, key, &s, &e);
    int v = k >= 0 ? (int)strtol(value(l[k], key), NULL, 10) : def;
    freelines(l, n);
    return v;
}

/* Sets key in section sec to val; a NULL val deletes the key, a NULL key the whole section. */
EXPORT BOOL WritePrivateProfileStringA(const char *sec, const char *key, const char *val, const char *file)
{
    char **l, *path = unix_path(file);
    int s, e, n = readlines(file, &l), k = find(l, n, sec, key, &s, &e), last = e - 1;
    while (last > s && !l[last][strspn(l[last], " \t")]) last--;
    for (char *c = strchr(path + 1, '/'); c; c = strchr(c + 1, '/'))
        *c = 0, mkdir(path, 0777), *c = '/';
    FILE *f = sec ? fopen(path, "wb") : NULL;
    free(path);
    if (!f) return freelines(l, n), 0;
    for (int i = 0; i < n; i++) {
        if (s >= 0 && !key && i >= s && i < e) continue;
        if (i != k) fprintf(f, "%s\r\n", l[i]);
        else if (val) fprintf(f, "%s=%s\r\n", key, val);
        if (i == last && s >= 0 && k < 0 && key && val) fprintf(f, "%s=%s\r\n", key, val);
    }
    if (s < 0 && key && val) fprintf(f, "[%s]\r\n%s=%s\r\n", sec, key, val);
    freelines(l, n);
    return fclose(f) == 0;
}

/* ---- strings, memory, files */
EXPORT int lstrlenA(const char *s) { return s ? (int)strlen(s) : 0; }

EXPORT int lstrcmpA(const char *a, const char *b)
{
    int c = strcmp(a ? a : "", b ? b : "");
    return (c > 0) - (c < 0);
}

/* Appends into the caller's buffer, as the Windows call does; returns it (truncated to an int). */
EXPORT int lstrcatA(char *a, const char *b) { return a && b ? (int)(intptr_t)strcat(a, b) : 0; }

/* The memory handles freed are DIBs of the image library; NULL on success, else the handle. */
EXPORT int GlobalFree(int h) { return dib_free(h) ? 0 : h; }

typedef struct {
    uint8_t cBytes, fFixedDisk;
    uint16_t nErrCode, Reserved1, Reserved2;
    char szPathName[128];
} OFSTRUCT;

/* Opens (or with OF_EXIST 0x4000 only checks) a file; -1 with nErrCode 2 when it fails. Only
 * the access bits (OF_READ 0, OF_WRITE 1, OF_READWRITE 2) and OF_CREATE 0x1000 are followed. */
EXPORT int OpenFile(const char *name, OFSTRUCT *of, int style)
{
    char *path = unix_path(name);
    int flags = (style & 3) == 1 ? O_WRONLY : (style & 3) == 2 ? O_RDWR : O_RDONLY;
    int fd = open(path, flags | (style & 0x1000 ? O_CREAT | O_TRUNC : 0), 0666);
    memset(of, 0, sizeof *of);
    of->cBytes = sizeof *of;
    snprintf(of->szPathName, sizeof of->szPathName, "%s", path);
    free(path);
    if (fd < 0) return of->nErrCode = 2, -1;
    if (style & 0x4000) close(fd), fd = 1;
    return fd;
}
