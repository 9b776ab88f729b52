#!/bin/sh
# Builds Web Page Scraper Pro and its tests, and runs them under Mono on Xvfb with the stand-in
# for Windows' file naming loaded. The print test wants a default printer (see README).
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/tests" -nologo -v q
run() {
    LD_PRELOAD="$here/tests/bin/Debug/net48/libwinpaths.so" MONO_URI_DOTNETRELATIVEORABSOLUTE=true \
        xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test "$here/tests" --no-build >"$log" 2>&1
}
# Now and then Mono can't open the display that xvfb-run has just started, and every test fails
# at once; the tests then run once more on a new display.
log=$(mktemp)
trap 'rm -f "$log"' EXIT
if run; then cat "$log"; exit 0; fi
cat "$log"
grep -q "Could not open display" "$log" || exit 1
echo "Mono could not open the display; the tests run once more."
run && status=0 || status=$?
cat "$log"
exit $status
