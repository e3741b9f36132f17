/* Stand-in for the Windows KERNEL32 INI functions (GetPrivateProfileString, GetPrivateProfileInt,
 * WritePrivateProfileString, GetLastError), so that clsIniFile's `Declare Auto ... Lib "KERNEL32"`
 * works under Mono on Linux on real INI files. Mono finds it as libKERNEL32.so beside the assembly.
 *
 * How Mono 6.8 calls it: CharSet.Auto means UTF-8 char* here, and the plain (unsuffixed) name is
 * bound. VB passes a Declare's ByVal String as ByRef VBByRefStr: each String goes in as a UTF-8
 * copy, and after the call Mono makes the caller's variable a new String from as many BYTES of
 * that copy as the old String had CHARS. Hence: lengths returned are UTF-16 chars; the output
 * buffer is filled no further than the copy's own length, padded with spaces rather than ended
 * with a NUL (so the String keeps no NUL and the next call sees its full length); and section,
 * key and value copies are cut to whole characters, so non-ASCII ones do not make Mono throw.
 * A failed write leaves its Windows error code in errno too, where Mono's Marshal.GetLastWin32Error
 * reads it after a Declare (SetLastError) call.
 * Files are read as UTF-8 (a BOM is skipped) or, when not valid UTF-8, as Shift_JIS (CP932),
 * and written back in the encoding and line ends they had (CRLF for a new file). Listing sections
 * or keys (a NULL section or key when reading) is not done: the default comes back. */
#include <errno.h>
#include <iconv.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

static __thread int last_error;
int GetLastError(void) { return last_error; }

static int set_error(int writing) {
    int e = errno;
    last_error = e == ENOENT ? (writing ? 3 : 2) : e == ENOTDIR ? 3
               : (e == EACCES || e == EPERM || e == EROFS || e == EISDIR) ? 5 : 31;
    return 0;
}

typedef struct { const char *s, *e; } span;
static int sp(int c) { return c == ' ' || c == '\t' || c == '\r' || c == '\n' || c == '\f' || c == '\v'; }
static span trim(const char *s, const char *e) {
    while (s < e && sp(*s)) s++;
    while (e > s && sp(e[-1])) e--;
    return (span){s, e};
}
static int low(int c) { return c >= 'A' && c <= 'Z' ? c + 32 : c; }
/* Windows matches names case-insensitively and ignores surrounding blanks. */
static int same(span a, const char *b) {
    span t = trim(b, b + strlen(b));
    if (a.e - a.s != t.e - t.s) return 0;
    for (; a.s < a.e; a.s++, t.s++) if (low((unsigned char)*a.s) != low((unsigned char)*t.s)) return 0;
    return 1;
}

/* UTF-16 chars in n bytes of UTF-8 (a 4-byte sequence is a surrogate pair). */
static size_t units(const char *s, size_t n) {
    size_t u = 0;
    for (size_t i = 0; i < n; i++) u += ((s[i] & 0xC0) != 0x80) + ((unsigned char)s[i] >= 0xF0);
    return u;
}
/* Most bytes of s (len) that fit in cap without splitting a character. */
static size_t fit(const char *s, size_t len, size_t cap) {
    size_t k = len < cap ? len : cap;
    while (k > 0 && k < len && (s[k] & 0xC0) == 0x80) k--;
    return k;
}
/* Keeps the part of an input copy that Mono copies back whole characters (see top). */
static void settle(char *s) {
    if (!s) return;
    size_t b = strlen(s), c = units(s, b), k = fit(s, b, c);
    memset(s + k, ' ', c - k);
}

static int utf8_ok(const unsigned char *s, size_t n) {
    for (size_t i = 0; i < n;) {
        int m = s[i] < 0x80 ? 0 : (s[i] & 0xE0) == 0xC0 ? 1 : (s[i] & 0xF0) == 0xE0 ? 2 : (s[i] & 0xF8) == 0xF0 ? 3 : -1;
        if (m < 0 || (m && i + m >= n)) return 0;
        for (i++; m > 0; m--, i++) if ((s[i] & 0xC0) != 0x80) return 0;
    }
    return 1;
}
/* Converts n bytes; returns a new NUL-ended buffer (length in *out) or NULL. */
static char *conv(const char *to, const char *from, const char *s, size_t n, size_t *out) {
    iconv_t cd = iconv_open(to, from);
    if (cd == (iconv_t)-1) return NULL;
    size_t cap = n * 2 + 1, left = cap - 1;
    char *r = malloc(cap), *in = (char *)s, *o = r;
    if (r && iconv(cd, &in, &n, &o, &left) != (size_t)-1) { *o = 0; *out = o - r; }
    else { free(r); r = NULL; }
    iconv_close(cd);
    return r;
}

/* Whole file as UTF-8 text; NULL (and the error set) when it cannot be read. */
static char *load(const char *path, size_t *n, int *sjis) {
    *n = 0; *sjis = 0;
    FILE *f = path ? fopen(path, "rb") : NULL;
    if (!f) { if (!path) errno = ENOENT; set_error(0); return NULL; }
    char *t = NULL; size_t cap = 0, r;
    do {
        if (*n + 4096 + 1 > cap) { cap = (cap + 4096) * 2; char *g = realloc(t, cap); if (!g) break; t = g; }
        r = fread(t + *n, 1, cap - *n - 1, f);
        *n += r;
    } while (r > 0);
    fclose(f);
    if (!t) { errno = ENOMEM; set_error(0); return NULL; }
    t[*n] = 0;
    if (!utf8_ok((unsigned char *)t, *n)) {
        size_t m; char *u = conv("UTF-8", "CP932", t, *n, &m);
        if (u) { free(t); t = u; *n = m; *sjis = 1; }
    }
    return t;
}

/* Where sec (and key) lie in t: the section's header line, the key's line and trimmed
 * value, and ins, the end of the section's last non-blank line. Only the first such section counts. */
typedef struct { const char *hs, *ls, *vs, *ve, *ins; } hit;
static hit find(const char *t, size_t n, const char *sec, const char *key) {
    hit h = {0};
    const char *end = t + n, *l = t;
    if (n >= 3 && !memcmp(t, "\xEF\xBB\xBF", 3)) l += 3;
    while (l < end) {
        const char *e = memchr(l, '\n', end - l), *next = e ? e + 1 : end;
        span s = trim(l, e ? e : end);
        if (s.s < s.e && *s.s == '[') {
            if (h.hs) return h;
            const char *r = memchr(s.s, ']', s.e - s.s);
            if (r && same(trim(s.s + 1, r), sec)) { h.hs = l; h.ins = next; }
        } else if (h.hs && s.s < s.e) {
            h.ins = next;
            const char *q = memchr(s.s, '=', s.e - s.s);
            if (q && *s.s != ';' && key && !h.ls && same(trim(s.s, q), key)) {
                span v = trim(q + 1, s.e);
                h.ls = l; h.vs = v.s; h.ve = v.e;
            }
        }
        l = next;
    }
    return h;
}
static span unquote(span v) {
    if (v.e - v.s >= 2 && (*v.s == '"' || *v.s == '\'') && v.e[-1] == *v.s) v.s++, v.e--;
    return v;
}

int GetPrivateProfileString(char *sec, char *key, const char *def, char *buf, int size, const char *file) {
    size_t n; int sjis;
    char *t = load(file, &n, &sjis);
    if (!def) def = "";
    span v = {def, trim(def, def + strlen(def)).e};  /* Windows drops the default's trailing blanks */
    if (t) {
        hit h = sec && key ? find(t, n, sec, key) : (hit){0};
        if (h.ls) v = unquote((span){h.vs, h.ve});
        last_error = h.ls ? 0 : 2;
    }
    int r = 0;
    if (buf && size > 0) {
        size_t len = v.e - v.s, b = strlen(buf), c = units(buf, b), k;
        if (b == 0) { k = fit(v.s, len, size - 1); memcpy(buf, v.s, k); buf[k] = 0; }  /* a plain C buffer */
        else {
            k = fit(v.s, len, (size_t)size - 1 < c ? (size_t)size - 1 : c);
            memmove(buf, v.s, k);
            memset(buf + k, ' ', b - k);
        }
        r = (int)units(buf, k);
    }
    free(t);
    settle(sec); settle(key);
    return r;
}

int GetPrivateProfileInt(char *sec, char *key, int def, const char *file) {
    size_t n; int sjis;
    char *t = load(file, &n, &sjis);
    hit h = t && sec && key ? find(t, n, sec, key) : (hit){0};
    int r = def;
    if (h.ls) {
        span v = unquote((span){h.vs, h.ve});
        char num[32] = "";
        memcpy(num, v.s, v.e - v.s < 31 ? v.e - v.s : 31);
        if (*num) r = (int)strtol(num, NULL, num[0] == '0' && low(num[1]) == 'x' ? 16 : 10);
    }
    if (t) last_error = h.ls ? 0 : 2;
    free(t);
    settle(sec); settle(key);
    return r;
}

/* Replaces the key's value, adds the key at the end of its section, or adds the section at the end
 * of the file (creating it). Deleting (a NULL key or value) is not done: Mono cannot pass Nothing
 * as a Declare's ByVal String anyway (NullReferenceException). */
int WritePrivateProfileString(char *sec, char *key, char *val, const char *file) {
    if (!sec || !key || !val || !file) { errno = last_error = 87; return 0; }
    size_t n; int sjis;
    char *t = load(file, &n, &sjis);
    if (!t && errno != ENOENT) { errno = last_error; return 0; }
    if (!t) { t = calloc(1, 1); n = 0; }
    hit h = find(t, n, sec, key);
    const char *nl = !n || strstr(t, "\r\n") ? "\r\n" : "\n", *a, *b;
    size_t m = strlen(sec) + strlen(key) + strlen(val) + 16;
    char *mid = malloc(m);
    const char *brk = n && t[n - 1] != '\n' ? nl : "";
    if (h.ls) { a = h.vs; b = h.ve; snprintf(mid, m, "%s", val); }
    else if (h.hs) { a = b = h.ins; snprintf(mid, m, "%s%s=%s%s", a == t + n ? brk : "", key, val, nl); }
    else { a = b = t + n; snprintf(mid, m, "%s[%s]%s%s=%s%s", brk, sec, nl, key, val, nl); }
    size_t la = a - t, lm = strlen(mid), lb = t + n - b, len = la + lm + lb;
    char *out = malloc(len + 1), *w = out;
    memcpy(out, t, la); memcpy(out + la, mid, lm); memcpy(out + la + lm, b, lb); out[len] = 0;
    if (sjis && (w = conv("CP932", "UTF-8", out, len, &len)) == NULL) w = out, len = la + lm + lb;
    FILE *f = fopen(file, "wb");
    int ok = f && fwrite(w, 1, len, f) == len;
    if (f && fclose(f)) ok = 0;
    if (ok) last_error = 0; else set_error(1);
    if (w != out) free(w);
    free(out); free(mid); free(t);
    settle(sec); settle(key); settle(val);
    errno = last_error;
    return ok;
}
