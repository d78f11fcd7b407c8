/*
 * STAND-IN (not part of XB): native stand-in for the Windows archiver DLLs unzip32.dll,
 * unrar32.dll, unlha32.dll and 7-zip32.dll, which 010_csCoreLibArc (ZIPLib, RARLib, LHALib,
 * SevenZipLib) calls through Declare/DllImport and which can't be had on Linux.
 *
 * One source, built four times by build.sh: -DPFX=UnZip/Unrar/Unlha/SevenZip names the exports
 * (<PFX>GetVersion, ..., and the command function <PFX> itself), -DARC_ZIP/ARC_RAR/ARC_LHA/ARC_7Z
 * picks the one archive format the library reads. The work is done by Debian's libarchive.
 * Only the functions the wrappers declare are here:
 *   GetVersion, GetRunning, CheckArchive, the command function, OpenArchive, FindFirst,
 *   FindNext, CloseArchive, SetCursorMode.
 * The command function understands the command lines the wrappers build:
 *   x "arc" "dest/" *                               extract everything, keeping folders
 *   e [-switches] "arc" "dest/" "entry"             extract entries into dest, without folders
 *   -x --i -o -j [-qUdee | "-P<password>"] "arc" "dest/" "entry"   (unzip32: -j drops folders)
 *   e -n -gb"arc" -a1 -c -p "dest/" -gb"entry"      (unlha32: -gb<name> is a name, not a switch)
 * Other switches are accepted and ignored. 0 means success; any other value is an error (the
 * wrappers only test for <> 0). FindFirst/FindNext return 0 when an entry was found, -1 at the
 * end. An encrypted entry ends its szAttribute with 'G'.
 */
#define _GNU_SOURCE
#include <archive.h>
#include <archive_entry.h>
#include <errno.h>
#include <fnmatch.h>
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

#define CAT_(a, b) a##b
#define CAT(a, b) CAT_(a, b)
#define API(n) CAT(PFX, n)
#define EXPORT __attribute__((visibility("default")))

#define FNAME_MAX32 512
#define MAX_HANDLES 64

#define ERR_NOT_FOUND   0x8001 /* a named entry is not in the archive */
#define ERR_CMDLINE     0x8002 /* no archive on the command line */
#define ERR_OPEN        0x8003 /* the archive can't be opened or read */
#define ERR_WRITE       0x8004 /* the output file can't be written */
#define ERR_DATA        0x8005 /* entry data can't be read (wrong or missing password, damage) */

typedef int BOOL;

/* Same layout as the record the wrappers declare (tagINDIVIDUALINFO). */
typedef struct {
    uint32_t dwOriginalSize;
    uint32_t dwCompressedSize;
    uint32_t dwCRC;
    uint32_t uFlag;
    uint32_t uOSType;
    uint16_t wRatio;
    uint16_t wDate;
    uint16_t wTime;
    char szFileName[FNAME_MAX32 + 1];
    char dummy1[3];
    char szAttribute[8];
    char szMode[8];
} INDIVIDUALINFO;

typedef struct {
    int used;
    char *path;
    char *wild;
    struct archive *a;
} ARC;

static ARC handles[MAX_HANDLES];
static int running;

static void enable_format(struct archive *a)
{
#if defined(ARC_ZIP)
    archive_read_support_format_zip(a);
#elif defined(ARC_RAR)
    archive_read_support_format_rar(a);
    archive_read_support_format_rar5(a);
#elif defined(ARC_LHA)
    archive_read_support_format_lha(a);
#elif defined(ARC_7Z)
    archive_read_support_format_7zip(a);
#else
#error "define one of ARC_ZIP, ARC_RAR, ARC_LHA, ARC_7Z"
#endif
}

static struct archive *open_reader(const char *path, const char *password)
{
    struct archive *a = archive_read_new();
    enable_format(a);
    if (password && *password)
        archive_read_add_passphrase(a, password);
    if (archive_read_open_filename(a, path, 65536) != ARCHIVE_OK) {
        archive_read_free(a);
        return NULL;
    }
    return a;
}

static const char *entry_name(struct archive_entry *e)
{
    const char *n = archive_entry_pathname_utf8(e);
    return n ? n : archive_entry_pathname(e);
}

static int wild_match(const char *wild, const char *name)
{
    if (!wild || !*wild || !strcmp(wild, "*") || !strcmp(wild, "*.*"))
        return 1;
    return fnmatch(wild, name, 0) == 0;
}

static ARC *get_arc(int h)
{
    if (h < 1 || h > MAX_HANDLES || !handles[h - 1].used)
        return NULL;
    return &handles[h - 1];
}

/* ---- output buffer of the command function ---- */
typedef struct {
    char *buf;
    size_t size, len;
} OUT;

static void out_printf(OUT *o, const char *fmt, ...)
{
    va_list ap;
    if (!o->buf || o->size == 0 || o->len + 1 >= o->size)
        return;
    va_start(ap, fmt);
    int n = vsnprintf(o->buf + o->len, o->size - o->len, fmt, ap);
    va_end(ap);
    if (n > 0)
        o->len += (size_t)n;
    if (o->len >= o->size)
        o->len = o->size - 1;
}

EXPORT uint16_t API(GetVersion)(void)
{
    return 100;
}

EXPORT BOOL API(GetRunning)(void)
{
    return running;
}

EXPORT BOOL API(SetCursorMode)(BOOL mode)
{
    (void)mode;
    return 1;
}

EXPORT BOOL API(CheckArchive)(const char *path, int mode)
{
    struct archive_entry *e;
    struct archive *a;
    int r;
    (void)mode;
    if (!path || !(a = open_reader(path, NULL)))
        return 0;
    r = archive_read_next_header(a, &e);
    archive_read_free(a);
    return r == ARCHIVE_OK || r == ARCHIVE_WARN || r == ARCHIVE_EOF;
}

EXPORT int API(OpenArchive)(void *hwnd, const char *path, uint32_t mode)
{
    (void)hwnd;
    (void)mode;
    if (!API(CheckArchive)(path, 0))
        return 0;
    for (int i = 0; i < MAX_HANDLES; i++) {
        if (!handles[i].used) {
            handles[i].used = 1;
            handles[i].path = strdup(path);
            handles[i].wild = NULL;
            handles[i].a = NULL;
            return i + 1;
        }
    }
    return 0;
}

EXPORT int API(CloseArchive)(int h)
{
    ARC *arc = get_arc(h);
    if (!arc)
        return -1;
    if (arc->a)
        archive_read_free(arc->a);
    free(arc->path);
    free(arc->wild);
    memset(arc, 0, sizeof(*arc));
    return 0;
}

static void fill_info(INDIVIDUALINFO *info, struct archive_entry *e)
{
    memset(info, 0, sizeof(*info));
    int64_t size = archive_entry_size(e);
    info->dwOriginalSize = size > 0 ? (uint32_t)size : 0;
    time_t mt = archive_entry_mtime(e);
    struct tm tmv;
    if (localtime_r(&mt, &tmv) && tmv.tm_year >= 80) {
        info->wDate = (uint16_t)(((tmv.tm_year - 80) << 9) | ((tmv.tm_mon + 1) << 5) | tmv.tm_mday);
        info->wTime = (uint16_t)((tmv.tm_hour << 11) | (tmv.tm_min << 5) | (tmv.tm_sec / 2));
    }
    snprintf(info->szFileName, sizeof(info->szFileName), "%s", entry_name(e));
    /* attribute letters: D folder, R read-only, A archive; the last one is G when encrypted */
    snprintf(info->szAttribute, sizeof(info->szAttribute), "%c%c%c%c",
             archive_entry_filetype(e) == AE_IFDIR ? 'D' : '-',
             (archive_entry_perm(e) & 0222) ? '-' : 'R',
             'A',
             archive_entry_is_encrypted(e) ? 'G' : '-');
}

/* Moves to the next entry that matches the wildcard; 0 found, -1 end or error. */
static int find_next(ARC *arc, INDIVIDUALINFO *info)
{
    struct archive_entry *e;
    if (!arc->a)
        return -1;
    for (;;) {
        int r = archive_read_next_header(arc->a, &e);
        if (r != ARCHIVE_OK && r != ARCHIVE_WARN)
            return -1;
        if (wild_match(arc->wild, entry_name(e))) {
            if (info)
                fill_info(info, e);
            return 0;
        }
    }
}

EXPORT int API(FindFirst)(int h, const char *wild, INDIVIDUALINFO *info)
{
    ARC *arc = get_arc(h);
    if (!arc)
        return -1;
    if (arc->a)
        archive_read_free(arc->a);
    free(arc->wild);
    arc->wild = wild ? strdup(wild) : NULL;
    arc->a = open_reader(arc->path, NULL);
    return find_next(arc, info);
}

EXPORT int API(FindNext)(int h, INDIVIDUALINFO *info)
{
    ARC *arc = get_arc(h);
    if (!arc)
        return -1;
    return find_next(arc, info);
}

/* ---- the command function ---- */

/* Splits a command line into words; "..." groups spaces and the quotes are dropped. */
static int split_words(const char *cmd, char ***words)
{
    int n = 0, cap = 8;
    char **w = malloc(sizeof(char *) * cap);
    const char *p = cmd;
    while (*p) {
        while (*p == ' ' || *p == '\t')
            p++;
        if (!*p)
            break;
        char *word = malloc(strlen(p) + 1);
        size_t len = 0;
        int quoted = 0;
        while (*p && (quoted || (*p != ' ' && *p != '\t'))) {
            if (*p == '"')
                quoted = !quoted;
            else
                word[len++] = *p;
            p++;
        }
        word[len] = '\0';
        if (n == cap)
            w = realloc(w, sizeof(char *) * (cap *= 2));
        w[n++] = word;
    }
    *words = w;
    return n;
}

static int is_dir(const char *path)
{
    struct stat st;
    return stat(path, &st) == 0 && S_ISDIR(st.st_mode);
}

static void make_dirs(const char *path)
{
    char *tmp = strdup(path);
    for (char *s = tmp + 1; *s; s++) {
        if (*s == '/') {
            *s = '\0';
            mkdir(tmp, 0777);
            *s = '/';
        }
    }
    mkdir(tmp, 0777);
    free(tmp);
}

/* Rejects names that climb out of the destination (".." parts) or are absolute. */
static int name_is_safe(const char *name)
{
    if (name[0] == '/' || name[0] == '\\')
        return 0;
    const char *p = name;
    while (*p) {
        const char *q = p;
        while (*q && *q != '/' && *q != '\\')
            q++;
        if (q - p == 2 && p[0] == '.' && p[1] == '.')
            return 0;
        p = *q ? q + 1 : q;
    }
    return 1;
}

static const char *base_name(const char *name)
{
    const char *b = name;
    for (const char *p = name; *p; p++)
        if (*p == '/' || *p == '\\')
            b = p + 1;
    return b;
}

static int extract_entry(struct archive *a, const char *outpath, OUT *o)
{
    FILE *f = fopen(outpath, "wb");
    char buf[65536];
    la_ssize_t n;
    if (!f) {
        out_printf(o, "error: can't write %s: %s\n", outpath, strerror(errno));
        return ERR_WRITE;
    }
    while ((n = archive_read_data(a, buf, sizeof(buf))) > 0) {
        if (fwrite(buf, 1, (size_t)n, f) != (size_t)n) {
            fclose(f);
            unlink(outpath);
            out_printf(o, "error: can't write %s\n", outpath);
            return ERR_WRITE;
        }
    }
    fclose(f);
    if (n < 0) {
        unlink(outpath);
        out_printf(o, "error: %s\n", archive_error_string(a) ? archive_error_string(a) : "bad data");
        return ERR_DATA;
    }
    out_printf(o, "extracted: %s\n", outpath);
    return 0;
}

static int run_command(const char *cmdline, OUT *o)
{
    char **w;
    int n = split_words(cmdline ? cmdline : "", &w);
    int flatten = 0, i = 0, result = 0;
    const char *password = NULL;
    char *pos[4096];
    int npos = 0;

    if (n > 0 && (!strcasecmp(w[0], "x") || !strcasecmp(w[0], "-x"))) {
        i = 1;
    } else if (n > 0 && (!strcasecmp(w[0], "e") || !strcasecmp(w[0], "-e"))) {
        flatten = 1;
        i = 1;
    }
    for (; i < n; i++) {
        if (!strncmp(w[i], "-gb", 3)) {
            if (npos < 4096)
                pos[npos++] = w[i] + 3;
        } else if (w[i][0] == '-' && w[i][1] != '\0') {
            if (!strcmp(w[i], "-j"))
                flatten = 1;
            else if (w[i][1] == 'P' && w[i][2] != '\0')
                password = w[i] + 2;
        } else if (npos < 4096) {
            pos[npos++] = w[i];
        }
    }

    if (npos < 1) {
        out_printf(o, "error: no archive given\n");
        result = ERR_CMDLINE;
        goto done;
    }
    const char *arcpath = pos[0];
    char dest[4096] = "";
    int first_pat = 1;
    if (npos >= 2) {
        size_t l = strlen(pos[1]);
        if ((l > 0 && (pos[1][l - 1] == '/' || pos[1][l - 1] == '\\')) || is_dir(pos[1])) {
            snprintf(dest, sizeof(dest), "%s", pos[1]);
            first_pat = 2;
        }
    }
    size_t dl = strlen(dest);
    if (dl > 0 && dest[dl - 1] == '\\')
        dest[dl - 1] = '/';
    if (dl > 0 && dest[dl - 1] != '/' && dl + 1 < sizeof(dest))
        strcat(dest, "/");
    if (dest[0])
        make_dirs(dest);

    int npat = npos - first_pat;
    char *matched = calloc(npat > 0 ? npat : 1, 1);
    struct archive *a = open_reader(arcpath, password);
    if (!a) {
        out_printf(o, "error: can't open %s\n", arcpath);
        free(matched);
        result = ERR_OPEN;
        goto done;
    }
    struct archive_entry *e;
    int r;
    while ((r = archive_read_next_header(a, &e)) == ARCHIVE_OK || r == ARCHIVE_WARN) {
        const char *name = entry_name(e);
        int hit = npat == 0;
        for (int k = 0; k < npat; k++) {
            if (wild_match(pos[first_pat + k], name) || !strcmp(pos[first_pat + k], name)) {
                matched[k] = 1;
                hit = 1;
            }
        }
        if (!hit)
            continue;
        int isdir = archive_entry_filetype(e) == AE_IFDIR;
        if (flatten && isdir)
            continue;
        if (!name_is_safe(name)) {
            out_printf(o, "skipped (outside the destination): %s\n", name);
            continue;
        }
        char outpath[8192];
        snprintf(outpath, sizeof(outpath), "%s%s", dest, flatten ? base_name(name) : name);
        if (isdir) {
            make_dirs(outpath);
            continue;
        }
        if (!flatten) {
            char *slash = strrchr(outpath, '/');
            if (slash && slash != outpath) {
                *slash = '\0';
                make_dirs(outpath);
                *slash = '/';
            }
        }
        int er = extract_entry(a, outpath, o);
        if (er && !result)
            result = er;
    }
    if (r != ARCHIVE_EOF && !result) {
        out_printf(o, "error: %s\n", archive_error_string(a) ? archive_error_string(a) : "bad archive");
        result = ERR_OPEN;
    }
    archive_read_free(a);
    for (int k = 0; k < npat && !result; k++) {
        if (!matched[k]) {
            out_printf(o, "error: not in the archive: %s\n", pos[first_pat + k]);
            result = ERR_NOT_FOUND;
        }
    }
    free(matched);
done:
    for (int k = 0; k < n; k++)
        free(w[k]);
    free(w);
    return result;
}

EXPORT int PFX(void *hwnd, const char *cmdline, char *output, uint32_t size)
{
    OUT o = {output, size, 0};
    (void)hwnd;
    if (output && size > 0)
        output[0] = '\0';
    running = 1;
    int r = run_command(cmdline, &o);
    running = 0;
    return r;
}
