/*
 * STAND-IN (not part of XB): native stand-in for shell32.dll SHGetFileInfo, which 001_csCore
 * declares (PlatformWinModules.GetFolderIcon, folder and drive icons). This host has no shell
 * icons: it returns 0 (no icon) and leaves the record untouched, which GetFolderIcon already
 * answers with Nothing. Built by build.sh as libshell32.so, the name Mono looks for when a
 * Declare names "shell32.dll".
 */
#include <stdint.h>

#define EXPORT __attribute__((visibility("default")))

EXPORT intptr_t SHGetFileInfo(const char *pszPath, uint32_t dwFileAttributes, void *psfi,
                              uint32_t cbFileInfo, uint32_t uFlags)
{
    (void)pszPath;
    (void)dwFileAttributes;
    (void)psfi;
    (void)cbFileInfo;
    (void)uFlags;
    return 0;
}
