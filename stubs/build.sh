#!/usr/bin/env bash
# Builds the native stand-in for the Apple device stack (appledevice.c) into stubs/out/.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p out
# -z nodelete: the library stays mapped when Mono closes it at exit, under its still-running watch thread.
for lib in iTunesMobileDevice AirTrafficHost; do
    gcc -shared -fPIC -O2 -Wall -Wno-format-truncation -Wl,-z,nodelete -o "out/lib$lib.so" appledevice.c -lpthread
done
