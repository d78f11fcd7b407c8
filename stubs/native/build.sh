#!/bin/sh
# Builds the native stand-ins for the Windows DLLs (see the top comment of each .c file) into
# stubs/native/*.so, under the names Mono looks for beside the program. Needs gcc and
# libarchive-dev. 010_csCoreLibArc's project copies the .so files into the output folders.
set -e
cd "$(dirname "$0")"
CC="${CC:-gcc}"
CFLAGS="-shared -fPIC -O2 -Wall -fvisibility=hidden"
$CC $CFLAGS -DPFX=UnZip -DARC_ZIP -o libunzip32.so arcdll.c -larchive
$CC $CFLAGS -DPFX=Unrar -DARC_RAR -o libunrar32.so arcdll.c -larchive
$CC $CFLAGS -DPFX=Unlha -DARC_LHA -o libunlha32.so arcdll.c -larchive
$CC $CFLAGS -DPFX=SevenZip -DARC_7Z -o lib7-zip32.so arcdll.c -larchive
$CC $CFLAGS -o libkernel32.so kernel32.c -ldl
$CC $CFLAGS -o libshell32.so shell32.c
