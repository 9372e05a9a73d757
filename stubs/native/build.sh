#!/bin/sh
# Builds the Windows-DLL stand-in (devicestandin.c) into build/libdevicestandin.so beside this
# script. Rebuilds only when the source is newer than the library.
set -e
cd "$(dirname "$0")"
mkdir -p build
if [ ! build/libdevicestandin.so -nt devicestandin.c ]; then
	gcc -std=gnu99 -O2 -Wall -Wextra -shared -fPIC -o build/libdevicestandin.so devicestandin.c
fi
