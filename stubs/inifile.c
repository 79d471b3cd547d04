/* Stand-in for the kernel32 INI functions GetPrivateProfileStringA and
 * WritePrivateProfileStringA (declared in COMMONMDL.VB), built as libkernel32ini.so and mapped
 * from KERNEL32.DLL by a <dllmap> in Shelf.exe.config.
 * Windows semantics: "[Section]" and "key=value" lines written with CRLF, section and key names
 * matched case-insensitively, blanks around names and values ignored when reading, a value in
 * matching quotes read without them; the file is created on the first write. Text is passed
 * through byte for byte ("ANSI"); case folding skips the second byte of CP932 double-byte
 * characters. "\" in the file path is taken as "/".
 * gcc -shared -fPIC -O2 -o libkernel32ini.so inifile.c */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <ctype.h>

typedef struct { char **v; int n, cap; } lines_t;

static int lead932(unsigned char c) { return (c >= 0x81 && c <= 0x9F) || (c >= 0xE0 && c <= 0xFC); }

/* Case-insensitive compare of a[0..alen) with the C string b, CP932-aware. */
static int name_eq(const char *a, size_t alen, const char *b)
{
    size_t i = 0;
    if (strlen(b) != alen) return 0;
    while (i < alen) {
        unsigned char x = (unsigned char)a[i], y = (unsigned char)b[i];
        if (lead932(x)) {
            if (x != y || i + 1 >= alen || a[i + 1] != b[i + 1]) return 0;
            i += 2;
        } else {
            if (tolower(x) != tolower(y)) return 0;
            i++;
        }
    }
    return 1;
}

static void trim(const char **s, size_t *len)
{
    while (*len && isspace((unsigned char)**s)) { (*s)++; (*len)--; }
    while (*len && isspace((unsigned char)(*s)[*len - 1])) (*len)--;
}

static char *local_path(const char *p)
{
    char *s = strdup(p), *c;
    for (c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

static void add_line(lines_t *l, char *s)
{
    if (l->n == l->cap) { l->cap = l->cap ? l->cap * 2 : 32; l->v = realloc(l->v, l->cap * sizeof(char *)); }
    l->v[l->n++] = s;
}

static void insert_line(lines_t *l, int at, char *s)
{
    add_line(l, NULL);
    memmove(l->v + at + 1, l->v + at, (l->n - 1 - at) * sizeof(char *));
    l->v[at] = s;
}

static void remove_line(lines_t *l, int at)
{
    free(l->v[at]);
    memmove(l->v + at, l->v + at + 1, (l->n - 1 - at) * sizeof(char *));
    l->n--;
}

static void free_lines(lines_t *l)
{
    int i;
    for (i = 0; i < l->n; i++) free(l->v[i]);
    free(l->v);
}

/* Reads the file into lines without their CR/LF; 0 when the file cannot be read. */
static int read_lines(const char *path, lines_t *l)
{
    FILE *f = fopen(path, "rb");
    char *buf, *p, *end;
    long size;
    memset(l, 0, sizeof *l);
    if (!f) return 0;
    fseek(f, 0, SEEK_END); size = ftell(f); fseek(f, 0, SEEK_SET);
    buf = malloc(size + 1);
    size = (long)fread(buf, 1, size, f);
    fclose(f);
    buf[size] = 0;
    for (p = buf; p < buf + size; p = end + 1) {
        size_t n;
        end = memchr(p, '\n', buf + size - p);
        if (!end) end = buf + size;
        n = end - p;
        if (n && p[n - 1] == '\r') n--;
        add_line(l, strndup(p, n));
    }
    free(buf);
    return 1;
}

/* The section name of a "[name]" line, or NULL. */
static const char *section_of(const char *line, size_t *len)
{
    const char *s = line, *e;
    while (isspace((unsigned char)*s)) s++;
    if (*s != '[') return NULL;
    s++;
    e = strchr(s, ']');
    *len = e ? (size_t)(e - s) : strlen(s);
    trim(&s, len);
    return s;
}

/* The key of a "key=value" line (the whole line when it has no "="), or NULL for a blank line or
 * a section line. */
static const char *key_of(const char *line, size_t *len, const char **value)
{
    const char *eq, *s = line;
    size_t dummy;
    if (section_of(line, &dummy)) return NULL;
    eq = strchr(line, '=');
    *len = eq ? (size_t)(eq - line) : strlen(line);
    *value = eq ? eq + 1 : line + strlen(line);
    trim(&s, len);
    return *len ? s : NULL;
}

/* Line index of the section header, or -1. */
static int find_section(lines_t *l, const char *section)
{
    int i;
    for (i = 0; i < l->n; i++) {
        size_t len;
        const char *s = section_of(l->v[i], &len);
        if (s && name_eq(s, len, section)) return i;
    }
    return -1;
}

/* One past the last line of the section starting at header line h. */
static int section_end(lines_t *l, int h)
{
    int i;
    size_t len;
    for (i = h + 1; i < l->n; i++) if (section_of(l->v[i], &len)) break;
    return i;
}

/* Copies src to a buffer of size bytes, NUL-terminated, truncating; returns chars copied. */
static unsigned copy_out(char *buf, unsigned size, const char *src, size_t len)
{
    if (!buf || !size) return 0;
    if (len > size - 1) len = size - 1;
    memcpy(buf, src, len);
    buf[len] = 0;
    return (unsigned)len;
}

/* A list of names, each NUL-terminated, ending with an extra NUL (key or section == NULL). */
static unsigned list_out(char *buf, unsigned size, lines_t *l, int from, int to, int sections)
{
    unsigned pos = 0;
    int i;
    if (!buf || size < 2) { if (buf && size) buf[0] = 0; return 0; }
    for (i = from; i < to; i++) {
        size_t len;
        const char *value, *s = sections ? section_of(l->v[i], &len) : key_of(l->v[i], &len, &value);
        if (!s) continue;
        if (pos + len + 2 > size) {           /* truncated: as Windows, size - 2 */
            len = size - 2 - pos;
            memcpy(buf + pos, s, len);
            buf[size - 2] = 0; buf[size - 1] = 0;
            return size - 2;
        }
        memcpy(buf + pos, s, len);
        pos += (unsigned)len;
        buf[pos++] = 0;
    }
    buf[pos] = 0;
    if (pos == 0 && size > 1) buf[1] = 0;
    return pos;
}

unsigned GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                                  char *buf, unsigned size, const char *file)
{
    lines_t l;
    char *path = local_path(file ? file : "win.ini");
    unsigned n = 0;
    int h, e, i, found = 0;
    read_lines(path, &l);
    free(path);
    if (!section) {
        n = list_out(buf, size, &l, 0, l.n, 1);
        free_lines(&l);
        return n;
    }
    h = find_section(&l, section);
    if (h >= 0 && !key) {
        n = list_out(buf, size, &l, h + 1, section_end(&l, h), 0);
        found = 1;
    } else if (h >= 0) {
        e = section_end(&l, h);
        for (i = h + 1; i < e; i++) {
            size_t len;
            const char *value, *k = key_of(l.v[i], &len, &value);
            if (k && name_eq(k, len, key)) {
                size_t vlen = strlen(value);
                trim(&value, &vlen);
                if (vlen >= 2 && (value[0] == '"' || value[0] == '\'') && value[vlen - 1] == value[0]) { value++; vlen -= 2; }
                n = copy_out(buf, size, value, vlen);
                found = 1;
                break;
            }
        }
    }
    if (!found) {
        /* The default without its trailing blanks; no section with key NULL gives an empty list. */
        const char *d = def ? def : "";
        size_t dlen = strlen(d);
        while (dlen && d[dlen - 1] == ' ') dlen--;
        n = copy_out(buf, size, d, key ? dlen : 0);
        if (!key && buf && size > 1) buf[1] = 0;
    }
    free_lines(&l);
    return n;
}

/* key NULL deletes the section, value NULL deletes the key. Returns nonzero on success. */
int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    lines_t l;
    char *path, *line;
    FILE *f;
    int h, e, i, ok = 1;
    if (!section || !file) return 0;
    path = local_path(file);
    read_lines(path, &l);
    h = find_section(&l, section);
    if (!key) {
        if (h >= 0) { e = section_end(&l, h); while (e-- > h) remove_line(&l, h); }
    } else {
        int at = -1;
        if (h < 0) {
            if (!value) { free(path); free_lines(&l); return 1; }
            if (l.n && l.v[l.n - 1][0]) add_line(&l, strdup(""));
            line = malloc(strlen(section) + 3);
            sprintf(line, "[%s]", section);
            add_line(&l, line);
            h = l.n - 1;
        }
        e = section_end(&l, h);
        const char *name = key;             /* an existing key keeps its spelling */
        size_t nlen = strlen(key);
        for (i = h + 1; i < e; i++) {
            size_t len;
            const char *v, *k = key_of(l.v[i], &len, &v);
            if (k && name_eq(k, len, key)) { at = i; name = k; nlen = len; break; }
        }
        if (!value) {
            if (at >= 0) remove_line(&l, at);
        } else {
            line = malloc(nlen + strlen(value) + 2);
            sprintf(line, "%.*s=%s", (int)nlen, name, value);
            if (at >= 0) { free(l.v[at]); l.v[at] = line; }
            else {
                /* after the section's last non-blank line */
                at = e;
                while (at > h + 1 && !l.v[at - 1][0]) at--;
                insert_line(&l, at, line);
            }
        }
    }
    f = fopen(path, "wb");
    if (!f) ok = 0;
    else {
        for (i = 0; i < l.n; i++) { fputs(l.v[i], f); fputs("\r\n", f); }
        if (fclose(f)) ok = 0;
    }
    free(path);
    free_lines(&l);
    return ok;
}
