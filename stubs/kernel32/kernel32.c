/*
 * Stand-in for the two INI functions of the Windows kernel32 library that ArchiveToolGUI calls
 * (WindowsAPI.NativeMethods). Built as libkernel32.so beside ArchiveToolGUI.exe, where Mono finds
 * it. VB's Declare passes a String as VBByRefStr, which Mono hands over as UTF-8 whatever the
 * charset; the value comes back in a UTF-16 buffer. The file is UTF-8 text. A '\' in the path is
 * a path separator. Sections and keys compare without case, as on Windows.
 */
#include <ctype.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

/* Copies UTF-8 text of length len into a UTF-16 buffer of size chars; returns the count copied. */
static int to_utf16(const char *s, size_t len, uint16_t *buf, int size)
{
    int n = 0;
    const unsigned char *p = (const unsigned char *)s, *end = p + len;
    if (!buf || size <= 0) return 0;
    while (p < end) {
        uint32_t c = *p++;
        int more = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        if (more) c &= 0x3F >> more;
        while (more-- && p < end) c = c << 6 | (*p++ & 0x3F);
        if (c >= 0x10000) {
            if (n + 2 > size - 1) break;
            buf[n++] = 0xD800 + ((c - 0x10000) >> 10);
            buf[n++] = 0xDC00 + ((c - 0x10000) & 0x3FF);
        } else {
            if (n + 1 > size - 1) break;
            buf[n++] = (uint16_t)c;
        }
    }
    buf[n] = 0;
    return n;
}

static char *file_path(const char *path)
{
    char *p = strdup(path), *q;
    for (q = p; *q; q++) if (*q == '\\') *q = '/';
    return p;
}

static char *read_all(const char *path, size_t *len)
{
    FILE *f = fopen(path, "rb");
    char *data = NULL;
    *len = 0;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long size = ftell(f);
    fseek(f, 0, SEEK_SET);
    data = malloc(size + 1);
    *len = fread(data, 1, size, f);
    data[*len] = 0;
    fclose(f);
    return data;
}

/* Trims a line [*b, *e) of blanks and a trailing CR. */
static void trim(const char **b, const char **e)
{
    while (*b < *e && isspace((unsigned char)**b)) (*b)++;
    while (*e > *b && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *b, const char *e, const char *name)
{
    size_t n = strlen(name);
    return (size_t)(e - b) == n && strncasecmp(b, name, n) == 0;
}

/* Walks the lines; for each one gives its bounds, whether it is a header of the section, and
 * whether it is the key's line inside that section (then vb and ve bound the value). */
typedef struct { const char *line, *next; int header, in_section, is_key; const char *vb, *ve; } ini_line;

static int next_line(const char **pos, const char *end, const char *section, const char *key, int *in_section, ini_line *l)
{
    const char *b, *e, *eq;
    if (*pos >= end) return 0;
    l->line = *pos;
    e = memchr(*pos, '\n', end - *pos);
    l->next = e ? e + 1 : end;
    b = *pos; e = e ? e : end;
    *pos = l->next;
    trim(&b, &e);
    l->header = b < e && *b == '[' && e[-1] == ']';
    l->is_key = 0;
    if (l->header) *in_section = same(b + 1, e - 1, section);
    else if (*in_section && key && (eq = memchr(b, '=', e - b)) != NULL) {
        const char *kb = b, *ke = eq;
        trim(&kb, &ke);
        if (same(kb, ke, key)) {
            l->is_key = 1;
            l->vb = eq + 1; l->ve = e;
            trim(&l->vb, &l->ve);
        }
    }
    l->in_section = *in_section;
    return 1;
}

int GetPrivateProfileStringW(const char *section, const char *key, const char *sDefault,
                            uint16_t *oRetVal, int nSize, const char *sFilePath)
{
    char *path = file_path(sFilePath);
    size_t len;
    char *data = read_all(path, &len);
    const char *pos = data, *end = data + len;
    int in_section = 0, n = -1;
    ini_line l;
    while (data && next_line(&pos, end, section, key, &in_section, &l))
        if (l.is_key) { n = to_utf16(l.vb, l.ve - l.vb, oRetVal, nSize); break; }
    if (n < 0) n = to_utf16(sDefault, strlen(sDefault), oRetVal, nSize);
    free(data); free(path);
    return n;
}

int WritePrivateProfileStringW(const char *section, const char *key, const char *value, const char *sFilePath)
{
    char *path = file_path(sFilePath);
    size_t len;
    char *data = read_all(path, &len);
    const char *pos = data, *end = data + len, *cut = NULL, *rest = NULL;
    int in_section = 0, found = 0, ok = 0;
    ini_line l;
    FILE *f;
    /* The new line goes in place of the key's line, else after the section's last line, else at
     * the end under a new header. */
    while (data && next_line(&pos, end, section, key, &in_section, &l)) {
        if (l.is_key) { found = 1; cut = l.line; rest = l.next; break; }
        if (l.in_section) { found = 1; if (!l.header || !cut) cut = rest = l.next; }
    }
    if (!cut) cut = rest = end;
    f = fopen(path, "wb");
    if (f) {
        fwrite(data ? data : "", 1, cut - data, f);
        if (cut > data && cut[-1] != '\n') fputc('\n', f);
        if (!found) fprintf(f, "[%s]\n", section);
        fprintf(f, "%s=%s\n", key, value);
        fwrite(rest, 1, end - rest, f);
        ok = fclose(f) == 0;
    }
    free(data); free(path);
    return ok;
}
