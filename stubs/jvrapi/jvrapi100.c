/* Stand-in for the print engine jvrapi100.dll (declared in 007_Smile/src/jvrvbnetdll.vb), so that the
 * reports clsRep7100/clsRep7200 and the viewer stand-in (JvrViewer.vb) print under Mono on Linux.
 * Mono finds it as libjvrapi100.so beside the assembly. Only the 13 functions they call are here.
 *
 * A document keeps its pages and sections. Each drawn section is written as plain UTF-8 text: its
 * name in brackets, then one "  field=text" line per field set for it (line breaks in a text become
 * spaces). The text goes, at jvEndDoc, to the file given to jvCreate(JV_RDF = 5, ...), or for
 * jvCreate(JV_PRINTER = 2, ...) to the printer's text file <temp folder>/jvrapi100-printer.txt
 * ($TMPDIR, else /tmp), which each print job replaces:
 *   JVRAPI100 STAND-IN
 *   document=<jvStartDoc name>
 *   printer=<jvSetDevMode name>
 *   --- page 1 ---
 *   [page_header]
 *     ReportTitle=...
 *   --- end: 1 page(s) ---
 * Form files (.jfm) are only checked to exist (a '\' in a path is read as '/'). Heights are fixed,
 * in 1/100 mm: the page is the height given to jvCreate, page_header 2500, page_footer 600,
 * row_line 100, any other section 900. jvSetSection returns 1 (JV_REQ_ENDPAGE) when the section
 * does not fit any more; it is still drawn on that page if asked. Errors are negative.
 *
 * Strings: a VB Declare's ByVal String comes as a UTF-8 copy that Mono copies back into the
 * caller's variable byte-for-char after the call (see stubs/kernel32/kernel32.c), so every input
 * string is left cut to whole characters and padded with spaces, and Mono does not throw. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MAXDOC 16
#define JV_PRINTER 2
#define JV_RDF 5

typedef struct {
    int used, outdev, height, width, top, page, pages, started;
    char *file, *printer, *docname, *section;
    char *body; size_t len, cap;       /* the pages drawn so far */
    char *fields; size_t flen, fcap;   /* "  name=text\n" lines of the current section */
} doc;
static doc docs[MAXDOC];

static size_t units(const char *s, size_t n) {
    size_t u = 0;
    for (size_t i = 0; i < n; i++) u += ((s[i] & 0xC0) != 0x80) + ((unsigned char)s[i] >= 0xF0);
    return u;
}
static void settle(char *s) {
    if (!s) return;
    size_t b = strlen(s), c = units(s, b), k = c < b ? c : b;
    while (k > 0 && k < b && (s[k] & 0xC0) == 0x80) k--;
    memset(s + k, ' ', c - k);
}
static char *dup(const char *s) { return strdup(s ? s : ""); }

static void add(char **buf, size_t *len, size_t *cap, const char *s, size_t n) {
    if (*len + n + 1 > *cap) {
        size_t c = (*len + n + 1) * 2;
        char *g = realloc(*buf, c);
        if (!g) return;
        *buf = g; *cap = c;
    }
    memcpy(*buf + *len, s, n);
    *len += n;
    (*buf)[*len] = 0;
}
static void puts_body(doc *d, const char *s) { add(&d->body, &d->len, &d->cap, s, strlen(s)); }

static doc *get(int pid) { return pid > 0 && pid <= MAXDOC && docs[pid - 1].used ? &docs[pid - 1] : NULL; }

static int section_height(const char *name) {
    if (!name) return 0;
    if (!strcmp(name, "page_header")) return 2500;
    if (!strcmp(name, "page_footer")) return 600;
    if (!strcmp(name, "row_line")) return 100;
    return 900;
}

static char *unix_path(const char *p) {
    char *r = dup(p);
    for (char *c = r; *c; c++) if (*c == '\\') *c = '/';
    return r;
}

int jvCreate(int outdev, void *hwnd, void *prnHdc, void *winHdc, int width, int height, char *outFname) {
    (void)hwnd; (void)prnHdc; (void)winHdc;
    int i = 0;
    while (i < MAXDOC && docs[i].used) i++;
    if (i == MAXDOC || (outdev != JV_PRINTER && outdev != JV_RDF) || (outdev == JV_RDF && (!outFname || !*outFname))) {
        settle(outFname);
        return -1;
    }
    doc *d = &docs[i];
    memset(d, 0, sizeof *d);
    d->used = 1; d->outdev = outdev; d->width = width; d->height = height;
    d->file = outdev == JV_RDF ? unix_path(outFname) : NULL;
    d->printer = dup(""); d->docname = dup("");
    settle(outFname);
    return i + 1;
}

int jvSetDevMode(int pid, int temporary, char *prnName, char *devMode) {
    (void)temporary;
    doc *d = get(pid);
    if (d) { free(d->printer); d->printer = dup(prnName); }
    settle(prnName); settle(devMode);
    return d ? 0 : -1;
}

int jvSetLong(int pid, int mode, int lvalue) { (void)mode; (void)lvalue; return get(pid) ? 0 : -1; }

int jvSetForm(int pid, char *fname, int pageno, char *pagekey, int dscale, int mgx, int mgy) {
    (void)pageno; (void)dscale; (void)mgx; (void)mgy;
    doc *d = get(pid);
    char *p = unix_path(fname);
    FILE *f = d ? fopen(p, "rb") : NULL;
    if (f) fclose(f);
    free(p);
    settle(fname); settle(pagekey);
    return f ? 0 : -1;
}

int jvGetLong(int pid, int mode) {
    doc *d = get(pid);
    if (!d) return -1;
    switch (mode) {
    case 24: return section_height(d->section);  /* JV_SECTION_HEIGHT */
    case 25: return d->top;                      /* JV_CURRENT_TOP */
    case 26: return d->width;                    /* JV_DRAW_WIDTH */
    case 27: return d->height;                   /* JV_DRAW_HEIGHT */
    }
    return 0;
}

int jvSetSection(int pid, char *secname) {
    doc *d = get(pid);
    int r = -1;
    if (d && secname) {
        free(d->section);
        d->section = dup(secname);
        d->flen = 0;
        if (d->fields) d->fields[0] = 0;
        r = d->top + section_height(d->section) > d->height ? 1 : 0;
    }
    settle(secname);
    return r;
}

int jvStartDoc(int pid, char *docname, char *outFname) {
    doc *d = get(pid);
    if (d) { free(d->docname); d->docname = dup(docname); d->started = 1; }
    settle(docname); settle(outFname);
    return d ? 0 : -1;
}

/* Sets (or replaces) one field's text in the current section. */
static int set_field(int pid, char *name, char *text) {
    doc *d = get(pid);
    if (!d || !d->section || !name) return -1;
    size_t n = strlen(name);
    char *s = d->fields;
    while (s && *s) {                    /* drop an earlier line of the same field */
        char *e = strchr(s, '\n');
        if (!strncmp(s + 2, name, n) && s[2 + n] == '=') {
            memmove(s, e + 1, d->flen - (e + 1 - d->fields) + 1);
            d->flen -= e + 1 - s;
            break;
        }
        s = e + 1;
    }
    add(&d->fields, &d->flen, &d->fcap, "  ", 2);
    add(&d->fields, &d->flen, &d->fcap, name, n);
    add(&d->fields, &d->flen, &d->fcap, "=", 1);
    size_t from = d->flen;
    if (text) add(&d->fields, &d->flen, &d->fcap, text, strlen(text));
    for (size_t i = from; i < d->flen; i++) if (d->fields[i] == '\r' || d->fields[i] == '\n') d->fields[i] = ' ';
    add(&d->fields, &d->flen, &d->fcap, "\n", 1);
    return 0;
}

int jvSetFieldText(int pid, char *flname, char *text) {
    int r = set_field(pid, flname, text);
    settle(flname); settle(text);
    return r;
}

/* The barcode is kept as its text; retbarcode is left as it came. */
int jvSetFieldBarcode(int pid, char *flname, char *text, char *retbarcode) {
    (void)retbarcode;
    int r = set_field(pid, flname, text);
    settle(flname); settle(text);
    return r;
}

int jvDrawSection(int pid, int mode) {
    (void)mode;
    doc *d = get(pid);
    if (!d || !d->section) return -1;
    char line[64];
    if (!d->page) {
        d->page = ++d->pages;
        snprintf(line, sizeof line, "--- page %d ---\n", d->page);
        puts_body(d, line);
    }
    puts_body(d, "[");
    puts_body(d, d->section);
    puts_body(d, "]\n");
    if (d->fields) puts_body(d, d->fields);
    d->top += section_height(d->section);
    return 0;
}

int jvEndPage(int pid) {
    doc *d = get(pid);
    if (!d) return -1;
    d->page = 0;
    d->top = 0;
    return 0;
}

int jvEndDoc(int pid) {
    doc *d = get(pid);
    if (!d || !d->started) return -1;
    char path[4096], line[64];
    const char *tmp = getenv("TMPDIR");
    if (d->outdev == JV_RDF) snprintf(path, sizeof path, "%s", d->file);
    else snprintf(path, sizeof path, "%s/jvrapi100-printer.txt", tmp && *tmp ? tmp : "/tmp");
    FILE *f = fopen(path, "wb");
    if (!f) return -2;
    fprintf(f, "JVRAPI100 STAND-IN\ndocument=%s\nprinter=%s\n", d->docname, d->printer);
    if (d->body) fputs(d->body, f);
    snprintf(line, sizeof line, "--- end: %d page(s) ---\n", d->pages);
    fputs(line, f);
    d->started = 0;
    return fclose(f) ? -2 : 0;
}

int jvClose(int pid) {
    doc *d = get(pid);
    if (!d) return -1;
    free(d->file); free(d->printer); free(d->docname); free(d->section); free(d->body); free(d->fields);
    memset(d, 0, sizeof *d);
    return 0;
}
