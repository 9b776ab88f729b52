#!/bin/sh
# Builds Web Page Scraper Pro and its tests, and runs them under Mono on Xvfb with the stand-in
# for Windows' file naming loaded. The print test wants a default printer (see README).
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/tests" -nologo -v q
LD_PRELOAD="$here/tests/bin/Debug/net48/libwinpaths.so" MONO_URI_DOTNETRELATIVEORABSOLUTE=true \
    xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test "$here/tests" --no-build
