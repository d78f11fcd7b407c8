/*
 * STAND-IN (not part of XB): native stand-in for kernel32.dll SearchPath, which 001_csCore
 * declares (PlatformWinModules.SearchPath) and 010_csCoreLibArc's ArcBaseClass.Exists calls to
 * learn whether an archiver DLL is installed. Built by build.sh as libkernel32.so, the name Mono
 * looks for when a Declare names "kernel32".
 *
 * Looks for the file in the folders of lpPath (';'-separated) when it is given; otherwise in the
 * program's folder (the folder this library was loaded from, which the build puts beside the
 * program), the current folder and the PATH folders. A name ending in ".dll" is also looked for
 * under the names this host gives such a library (lib<name>.so, <name>.so).
 * Returns the length of the path found (or, when the buffer is too small, the size needed
 * including the terminating NUL), 0 when not found.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <unistd.h>

#define EXPORT __attribute__((visibility("default")))

static int is_file(const char *path)
{
    struct stat st;
    return stat(path, &st) == 0 && S_ISREG(st.st_mode);
}

/* Tries the candidate names of file in dir; on success writes the full path to found. */
static int try_dir(const char *dir, size_t dirlen, const char *file, const char *ext, char *found, size_t size)
{
    char name[4096], base[4096];
    const char *slash = dirlen && dir[dirlen - 1] != '/' ? "/" : "";
    snprintf(name, sizeof(name), "%s%s", file, (ext && !strchr(file, '.')) ? ext : "");
    snprintf(found, size, "%.*s%s%s", (int)dirlen, dir, slash, name);
    if (is_file(found))
        return 1;
    size_t l = strlen(name);
    if (l > 4 && !strcasecmp(name + l - 4, ".dll")) {
        snprintf(base, sizeof(base), "%.*s", (int)(l - 4), name);
        snprintf(found, size, "%.*s%slib%s.so", (int)dirlen, dir, slash, base);
        if (is_file(found))
            return 1;
        snprintf(found, size, "%.*s%s%s.so", (int)dirlen, dir, slash, base);
        if (is_file(found))
            return 1;
    }
    return 0;
}

static int search_list(const char *list, const char *seps, const char *file, const char *ext, char *found, size_t size)
{
    const char *p = list;
    while (p && *p) {
        size_t len = strcspn(p, seps);
        if (len > 0 && try_dir(p, len, file, ext, found, size))
            return 1;
        p += len;
        if (*p)
            p++;
    }
    return 0;
}

EXPORT uint32_t SearchPath(const char *lpPath, const char *lpFileName, const char *lpExtension,
                           uint32_t nBufferLength, char *lpBuffer, char **lpFilePart)
{
    char found[8192];
    int ok = 0;
    if (!lpFileName || !*lpFileName)
        return 0;
    if (lpFileName[0] == '/') {
        ok = try_dir("", 0, lpFileName, lpExtension, found, sizeof(found));
    } else if (lpPath) {
        ok = search_list(lpPath, ";", lpFileName, lpExtension, found, sizeof(found));
    } else {
        Dl_info info;
        char cwd[4096];
        if (dladdr((void *)SearchPath, &info) && info.dli_fname) {
            const char *slash = strrchr(info.dli_fname, '/');
            if (slash)
                ok = try_dir(info.dli_fname, (size_t)(slash - info.dli_fname), lpFileName, lpExtension, found, sizeof(found));
        }
        if (!ok && getcwd(cwd, sizeof(cwd)))
            ok = try_dir(cwd, strlen(cwd), lpFileName, lpExtension, found, sizeof(found));
        if (!ok)
            ok = search_list(getenv("PATH"), ":", lpFileName, lpExtension, found, sizeof(found));
    }
    if (!ok)
        return 0;
    size_t len = strlen(found);
    if (!lpBuffer || nBufferLength < len + 1)
        return (uint32_t)(len + 1);
    memcpy(lpBuffer, found, len + 1);
    if (lpFilePart)
        *lpFilePart = strrchr(lpBuffer, '/') + 1;
    return (uint32_t)len;
}

EXPORT uint32_t SearchPathA(const char *lpPath, const char *lpFileName, const char *lpExtension,
                            uint32_t nBufferLength, char *lpBuffer, char **lpFilePart)
{
    return SearchPath(lpPath, lpFileName, lpExtension, nBufferLength, lpBuffer, lpFilePart);
}
