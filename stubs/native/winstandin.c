/* Stand-in for the Windows DLLs that the program's Declare lines name (kernel32 INI calls, user32
   GetLastInputInfo, the usbcr.dll cash drawer, ASQImport.dll), mapped to this library by the <dllmap>
   entries of src/App.config. Built by scripts/build.sh: gcc -shared -fPIC -o libwinstandin.so winstandin.c -ldl
   Strings come in as the ANSI buffers that a VB Declare passes for ByVal String (the callee may write
   into them, up to their length). */
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

/* ---------------------------------------------------------------- INI files */

typedef struct { char **line; int count; } Lines;

static void insert_line(Lines *l, int at, const char *text)
{
    l->line = realloc(l->line, (l->count + 1) * sizeof *l->line);
    memmove(l->line + at + 1, l->line + at, (l->count - at) * sizeof *l->line);
    l->line[at] = strdup(text);
    l->count++;
}

static void remove_lines(Lines *l, int from, int to)
{
    for (int i = from; i < to; i++) free(l->line[i]);
    memmove(l->line + from, l->line + to, (l->count - to) * sizeof *l->line);
    l->count -= to - from;
}

/* The file's lines without their CR/LF; none when the file cannot be read. */
static Lines read_lines(const char *file)
{
    Lines l = { NULL, 0 };
    FILE *f = fopen(file, "rb");
    char *text = NULL, *p, *nl;
    size_t len = 0, got;
    char chunk[4096];
    if (!f) return l;
    while ((got = fread(chunk, 1, sizeof chunk, f)) > 0) {
        text = realloc(text, len + got + 1);
        memcpy(text + len, chunk, got);
        len += got;
    }
    fclose(f);
    if (!text) return l;
    text[len] = 0;
    for (p = text; *p; p = nl + 1) {
        nl = strchr(p, '\n');
        if (nl) *nl = 0;
        if (*p && p[strlen(p) - 1] == '\r') p[strlen(p) - 1] = 0;
        insert_line(&l, l.count, p);
        if (!nl) break;
    }
    free(text);
    return l;
}

static int write_lines(const Lines *l, const char *file)
{
    FILE *f = fopen(file, "wb");
    int ok;
    if (!f) return 0;
    for (int i = 0; i < l->count; i++) fprintf(f, "%s\r\n", l->line[i]);
    ok = !ferror(f);
    return fclose(f) == 0 && ok;
}

static void free_lines(Lines *l)
{
    remove_lines(l, 0, l->count);
    free(l->line);
}

static const char *skip_blank(const char *s)
{
    while (*s == ' ' || *s == '\t') s++;
    return s;
}

/* Length of the n characters at s without trailing blanks. */
static size_t trimmed_len(const char *s, size_t n)
{
    while (n > 0 && (s[n - 1] == ' ' || s[n - 1] == '\t')) n--;
    return n;
}

/* Whether the n characters at a are the name b, both without surrounding blanks, in any case. */
static int same_name(const char *a, size_t n, const char *b)
{
    const char *a0 = skip_blank(a);
    n = trimmed_len(a0, n - (a0 - a));
    b = skip_blank(b);
    return trimmed_len(b, strlen(b)) == n && strncasecmp(a0, b, n) == 0;
}

/* The value of a "key = value" line whose key is key, or NULL. */
static const char *key_value(const char *line, const char *key)
{
    const char *p = skip_blank(line), *eq = strchr(p, '=');
    if (*p == '[' || *p == ';' || !eq || !same_name(p, eq - p, key)) return NULL;
    return skip_blank(eq + 1);
}

/* The line of the header "[app]", or -1. */
static int find_section(const Lines *l, const char *app)
{
    for (int i = 0; i < l->count; i++) {
        const char *p = skip_blank(l->line[i]), *end = strchr(p, ']');
        if (*p == '[' && end && same_name(p + 1, end - p - 1, app)) return i;
    }
    return -1;
}

/* The line after the last one of the section whose header is at header. */
static int section_end(const Lines *l, int header)
{
    int i = header + 1;
    while (i < l->count && *skip_blank(l->line[i]) != '[') i++;
    return i;
}

static int find_key(const Lines *l, int from, int to, const char *key)
{
    for (int i = from; i < to; i++)
        if (key_value(l->line[i], key)) return i;
    return -1;
}

/* kernel32 GetPrivateProfileStringA: copies the value of key in section app of file into buf (at most
   size - 1 characters, then a Null), or the default (without trailing blanks) when there is none, and
   returns the number of characters copied. Quotes around a value are dropped. Listing the sections or
   keys (a Null app or key) is not used by the program and gives an empty string. */
int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *buf, int size,
                             const char *file)
{
    Lines l = read_lines(file);
    const char *val = "";
    size_t n;
    int h, k = -1;
    if (app && key) {
        val = def ? def : "";
        h = find_section(&l, app);
        if (h >= 0) k = find_key(&l, h + 1, section_end(&l, h), key);
        if (k >= 0) val = key_value(l.line[k], key);
    }
    n = trimmed_len(val, strlen(val));
    if (k >= 0 && n >= 2 && (val[0] == '"' || val[0] == '\'') && val[n - 1] == val[0]) {
        val++;
        n -= 2;
    }
    if (size <= 0) n = 0;
    else {
        if (n > (size_t)size - 1) n = size - 1;
        memcpy(buf, val, n);
        buf[n] = 0;
    }
    free_lines(&l);
    return (int)n;
}

/* kernel32 WritePrivateProfileStringA: sets key = str in section app of file, making the file, the
   section (at the end) or the key (after the section's last line) as needed. A Null str removes the key,
   a Null key the whole section. Returns 1 when the file was written, else 0. */
int WritePrivateProfileStringA(const char *app, const char *key, const char *str, const char *file)
{
    Lines l;
    int h, end, k, ok;
    char *line;
    if (!app) return 0;
    l = read_lines(file);
    h = find_section(&l, app);
    end = h >= 0 ? section_end(&l, h) : l.count;
    k = h >= 0 && key ? find_key(&l, h + 1, end, key) : -1;
    if (!key) {
        if (h >= 0) remove_lines(&l, h, end);
    } else if (!str) {
        if (k >= 0) remove_lines(&l, k, k + 1);
    } else {
        line = malloc(strlen(key) + strlen(str) + 2);
        sprintf(line, "%s=%s", key, str);
        if (k >= 0) {
            free(l.line[k]);
            l.line[k] = line;
            line = NULL;
        } else if (h >= 0) {
            while (end > h + 1 && *skip_blank(l.line[end - 1]) == 0) end--;
            insert_line(&l, end, line);
        } else {
            char *header = malloc(strlen(app) + 3);
            sprintf(header, "[%s]", app);
            insert_line(&l, l.count, header);
            insert_line(&l, l.count, line);
            free(header);
        }
        free(line);
    }
    ok = write_lines(&l, file);
    free_lines(&l);
    return ok;
}

/* ---------------------------------------------------------------- idle time */

typedef struct { unsigned int cbSize; unsigned int dwTime; } LASTINPUTINFO;
typedef struct {
    unsigned long window; int state; int kind; unsigned long til_or_since; unsigned long idle;
    unsigned long eventMask;
} XScreenSaverInfo;

/* user32 GetLastInputInfo: the time of the last keyboard or mouse input, in the milliseconds of Mono's
   Environment.TickCount (the monotonic clock), taken from the X server's idle time (MIT-SCREEN-SAVER,
   libXss loaded when first asked). Returns 0 when cbSize is wrong or there is no X display to ask. */
int GetLastInputInfo(LASTINPUTINFO *plii)
{
    static void *dpy;
    static unsigned long root;
    static XScreenSaverInfo *info;
    static int (*query)(void *, unsigned long, XScreenSaverInfo *);
    struct timespec ts;
    unsigned long long now;
    if (!plii || plii->cbSize != sizeof *plii) return 0;
    if (!dpy) {
        void *x11 = dlopen("libX11.so.6", RTLD_LAZY), *xss = dlopen("libXss.so.1", RTLD_LAZY);
        void *(*open_display)(const char *);
        unsigned long (*root_window)(void *);
        XScreenSaverInfo *(*alloc_info)(void);
        if (!x11 || !xss) return 0;
        open_display = (void *(*)(const char *))dlsym(x11, "XOpenDisplay");
        root_window = (unsigned long (*)(void *))dlsym(x11, "XDefaultRootWindow");
        alloc_info = (XScreenSaverInfo *(*)(void))dlsym(xss, "XScreenSaverAllocInfo");
        query = (int (*)(void *, unsigned long, XScreenSaverInfo *))dlsym(xss, "XScreenSaverQueryInfo");
        if (!open_display || !root_window || !alloc_info || !query) return 0;
        dpy = open_display(NULL);
        if (!dpy) return 0;
        root = root_window(dpy);
        info = alloc_info();
    }
    if (!query(dpy, root, info)) return 0;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    now = (unsigned long long)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
    plii->dwTime = (unsigned int)(now - info->idle);
    return 1;
}

/* ---------------------------------------------------------------- usbcr.dll cash drawer */

/* There is no drawer here: the port and the drawer are states that the calls set and report, and an
   opened drawer is told on standard error. Each returns 0 for success, as the callers test. */
static int usb_open;

/* usbcr.dll OpenUSB: opens the USB port of the drawer. */
int OpenUSB(void)
{
    usb_open = 1;
    return 0;
}

/* usbcr.dll DrawerOpen: opens drawer id; fails (1) while the port is closed. */
int DrawerOpen(int id)
{
    if (!usb_open) return 1;
    fprintf(stderr, "cash drawer %d opened\n", id);
    return 0;
}

/* usbcr.dll CloseUSB: closes the port; fails (1) when it was not open. */
int CloseUSB(void)
{
    if (!usb_open) return 1;
    usb_open = 0;
    return 0;
}

/* ---------------------------------------------------------------- ASQImport.dll quote file */

/* The layout of a real ASQ export file is not known here. This reads a text file, one part a line:
   part number, description, price, quantity and total separated by tabs. Other lines are not parts. */
typedef struct { char *no, *desc; double price, qty, total; } AsqPart;
static AsqPart *asq_parts;
static int asq_count;

/* ASQImport.dll CloseASQFile: forgets the parts read. */
int CloseASQFile(void)
{
    for (int i = 0; i < asq_count; i++) {
        free(asq_parts[i].no);
        free(asq_parts[i].desc);
    }
    free(asq_parts);
    asq_parts = NULL;
    asq_count = 0;
    return 1;
}

/* ASQImport.dll OpenASQFile: reads the parts of the file at path (a Windows path: the drive is dropped,
   backslashes become slashes). Returns 0 when it cannot be opened. */
int OpenASQFile(const char *path)
{
    char *p = strdup(path), *f = p, line[1024];
    FILE *in;
    CloseASQFile();
    for (char *c = p; *c; c++) if (*c == '\\') *c = '/';
    if (f[0] && f[1] == ':') f += 2;
    in = fopen(f, "r");
    free(p);
    if (!in) return 0;
    while (fgets(line, sizeof line, in)) {
        char *field[5], *s = line, *end;
        int n = 0;
        line[strcspn(line, "\r\n")] = 0;
        while (n < 5 && s) {
            field[n++] = s;
            s = strchr(s, '\t');
            if (s) *s++ = 0;
        }
        if (n < 5) continue;
        asq_parts = realloc(asq_parts, (asq_count + 1) * sizeof *asq_parts);
        asq_parts[asq_count].price = strtod(field[2], &end);
        asq_parts[asq_count].qty = strtod(field[3], &end);
        asq_parts[asq_count].total = strtod(field[4], &end);
        asq_parts[asq_count].no = strdup(field[0]);
        asq_parts[asq_count].desc = strdup(field[1]);
        asq_count++;
    }
    fclose(in);
    return 1;
}

/* ASQImport.dll ASQPartsCount: the number of parts read. */
int ASQPartsCount(void)
{
    return asq_count;
}

/* Copies s into the caller's buffer buf of *len characters (with the Null), but no more than the
   buffer's string holds, and leaves the length copied in *len. */
static void copy_out(const char *s, char *buf, int *len)
{
    size_t n = strlen(s), room = strlen(buf);
    if (*len > 0 && room > (size_t)*len - 1) room = *len - 1;
    if (n > room) n = room;
    memcpy(buf, s, n);
    buf[n] = 0;
    *len = (int)n;
}

/* ASQImport.dll GetASQPart: part id (from 0) of the file read. Returns 0 when there is no such part. */
int GetASQPart(int id, char *no, int *nolen, char *desc, int *desclen, double *price, double *qty,
               double *total)
{
    if (id < 0 || id >= asq_count) return 0;
    copy_out(asq_parts[id].no, no, nolen);
    copy_out(asq_parts[id].desc, desc, desclen);
    *price = asq_parts[id].price;
    *qty = asq_parts[id].qty;
    *total = asq_parts[id].total;
    return 1;
}
