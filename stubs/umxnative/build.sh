#!/usr/bin/env bash
# Builds the two native stand-ins with the machine's gcc into bin/, under the names Mono finds for
# the DllImports "umxPrevLib64.dll" and "dispatcherLib64.dll" (lib<name>.so). test.sh calls it
# before the build; the tests' project copies bin/*.so next to AlraTo.Client.dll.
set -e
cd "$(dirname "$0")"
mkdir -p bin
build() { [ "bin/$1" -nt "$2" ] || gcc -shared -fPIC -O2 -Wall -fvisibility=hidden -o "bin/$1" "$2" -lpthread; }
build libumxPrevLib64.so umxprevlib.c
build libdispatcherLib64.so dispatcherlib.c
