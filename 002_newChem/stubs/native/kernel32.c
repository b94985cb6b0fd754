/*
 * kernel32.c - stand-in for the Windows kernel32.dll, so the client can run under Mono on
 * Linux (Mono looks for libkernel32.so beside App.exe).
 *
 * Implements only the two INI-file calls the client uses, with Windows semantics:
 *   WritePrivateProfileString(section, key, value, path)
 *   GetPrivateProfileString(section, key, default, buffer, size, path)
 * "[section]" and "key=value" are matched case-insensitively with surrounding spaces
 * trimmed. Write creates the file, section or key when missing and replaces a value in
 * place; a NULL value deletes the key, a NULL key deletes the whole section. Strings are
 * UTF-8 (Mono's Ansi marshalling on Linux). Every '\' in a path is taken as '/'. Lines are
 * written with \r\n; \r\n or \n is accepted on read. A UTF-8 BOM is skipped and kept.
 *
 * Build: gcc -shared -fPIC -O2 -Wall -o libkernel32.so kernel32.c
 */
#define _DEFAULT_SOURCE
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define BOM "\xEF\xBB\xBF"

/* The path with every '\' turned into '/'; the caller frees it. */
static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; c && *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

/* The whole file as a string ("" when it does not exist); NULL on error. */
static char *read_all(const char *path)
{
    FILE *f = fopen(path, "rb");
    char *buf = NULL;
    long size;

    if (!f)
        return calloc(1, 1);
    if (fseek(f, 0, SEEK_END) == 0 && (size = ftell(f)) >= 0 && fseek(f, 0, SEEK_SET) == 0
        && (buf = malloc(size + 1)) != NULL)
        buf[fread(buf, 1, size, f)] = '\0';
    fclose(f);
    return buf;
}

/* Trims white space off both ends of s[0..*len). */
static const char *trim(const char *s, size_t *len)
{
    while (*len && isspace((unsigned char)*s)) { s++; (*len)--; }
    while (*len && isspace((unsigned char)s[*len - 1])) (*len)--;
    return s;
}

/* Whether the trimmed name a[0..alen) equals the string b, trimmed, ignoring case. */
static int same(const char *a, size_t alen, const char *b)
{
    size_t blen = strlen(b);
    b = trim(b, &blen);
    return alen == blen && strncasecmp(a, b, alen) == 0;
}

/* Length of the line at p without its ending; *next is set to the following line. */
static size_t line(const char *p, const char **next)
{
    size_t len = strcspn(p, "\r\n");
    *next = p + len + (p[len] == '\r');
    if (**next == '\n') (*next)++;
    return len;
}

/* Classifies a line: 0 blank, 1 "[name]", 2 "name=value" (val set), 3 anything else. */
static int parse(const char *s, size_t len, const char **name, size_t *nlen,
                 const char **val, size_t *vlen)
{
    const char *p;

    s = trim(s, &len);
    if (!len)
        return 0;
    if (*s == '[' && (p = memchr(s, ']', len)) != NULL) {
        *nlen = p - s - 1;
        *name = trim(s + 1, nlen);
        return 1;
    }
    if (*s == ';' || (p = memchr(s, '=', len)) == NULL)
        return 3;
    *nlen = p - s;
    *name = trim(s, nlen);
    *vlen = len - (p + 1 - s);
    *val = trim(p + 1, vlen);
    return 2;
}

int GetPrivateProfileString(const char *section, const char *key, const char *def,
                            char *buf, int size, const char *path)
{
    char *file = NULL, *text = NULL;
    const char *p, *next, *name, *v, *val = def ? def : "";
    size_t nlen, vl, vlen = strlen(val), n;
    int in = 0, kind;

    if (!buf || size <= 0)
        return 0;
    if (section && key && path && (file = unix_path(path)) && (text = read_all(file)))
        for (p = text + (strncmp(text, BOM, 3) ? 0 : 3); *p; p = next) {
            kind = parse(p, line(p, &next), &name, &nlen, &v, &vl);
            if (kind == 1)
                in = same(name, nlen, section);
            else if (kind == 2 && in && same(name, nlen, key)) {
                val = v;
                vlen = vl;
                if (vlen >= 2 && (*v == '"' || *v == '\'') && v[vlen - 1] == *v)
                    val++, vlen -= 2;           /* Windows drops one pair of quotes */
                break;
            }
        }
    n = vlen < (size_t)size - 1 ? vlen : (size_t)size - 1;
    while (n < vlen && n > 0 && ((unsigned char)val[n] & 0xC0) == 0x80)
        n--;                                    /* do not split a UTF-8 character */
    memcpy(buf, val, n);
    buf[n] = '\0';
    free(text);
    free(file);
    return (int)n;
}

/* Growing output buffer. */
typedef struct { char *p; size_t len, cap; int fail; } out_t;

static void put(out_t *o, const char *s, size_t n)
{
    if (o->len + n + 1 > o->cap) {
        size_t cap = (o->len + n + 1) * 2;
        char *p = realloc(o->p, cap);
        if (!p) { o->fail = 1; return; }
        o->p = p;
        o->cap = cap;
    }
    memcpy(o->p + o->len, s, n);
    o->len += n;
}

static void put3(out_t *o, const char *a, const char *b, const char *c)
{
    put(o, a, strlen(a)); put(o, b, strlen(b)); put(o, c, strlen(c)); put(o, "\r\n", 2);
}

/* Ends the target section: the new key=value (if still pending), then held-back blanks. */
static void flush(out_t *o, const char *key, const char *value, int *pending, size_t *blanks)
{
    if (*pending)
        put3(o, key, "=", value);
    for (*pending = 0; *blanks; (*blanks)--)
        put(o, "\r\n", 2);
}

long WritePrivateProfileString(const char *section, const char *key, const char *value,
                               const char *path)
{
    out_t o = { NULL, 0, 0, 0 };
    char *file, *text = NULL;
    const char *p, *next, *name, *v;
    size_t len, nlen, vlen, blanks = 0;
    int in = 0, pending = key && value, ok = 0, kind;
    FILE *f;

    if (!section || !path || !(file = unix_path(path)))
        return 0;
    if (!(text = read_all(file)))
        goto done;
    p = text + (strncmp(text, BOM, 3) ? 0 : 3);
    put(&o, text, p - text);
    for (; *p; p = next) {
        len = line(p, &next);
        kind = parse(p, len, &name, &nlen, &v, &vlen);
        if (kind == 1) {
            if (in)
                flush(&o, key, value, &pending, &blanks);
            in = same(name, nlen, section);
        }
        if (in) {
            if (!key)
                continue;                   /* deleting the whole section */
            if (kind == 0) {
                blanks++;                   /* held back: a new key goes before them */
                continue;
            }
            for (; blanks; blanks--)
                put(&o, "\r\n", 2);
            if (kind == 2 && same(name, nlen, key)) {
                if (pending)
                    put3(&o, key, "=", value);
                pending = 0;
                continue;                   /* replaced, or deleted when value is NULL */
            }
        }
        put(&o, p, len);
        put(&o, "\r\n", 2);
    }
    if (in)
        flush(&o, key, value, &pending, &blanks);
    if (pending) {
        put3(&o, "[", section, "]");
        put3(&o, key, "=", value);
    }
    if (!o.fail && (f = fopen(file, "wb")) != NULL) {
        ok = fwrite(o.p, 1, o.len, f) == o.len;
        ok = fclose(f) == 0 && ok;
    }
done:
    free(o.p);
    free(text);
    free(file);
    return ok;
}
