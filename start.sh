#!/bin/sh
# Builds Web Page Scraper Pro and starts it under Mono, on Xvfb where there is no display.
# It runs in a working folder (WPSP_HOME, default ~/WebPageScraperPro) that holds the program's
# folders as an installer lays them out: "C:/Program Files/Web Page Scraper Pro/Downloads" and
# ".../Converted". The stand-in for Windows' file naming is loaded with LD_PRELOAD.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src" -c Release -nologo -v q
program="$here/src/bin/Release/net48"
home=${WPSP_HOME:-$HOME/WebPageScraperPro}
mkdir -p "$home/C:/Program Files/Web Page Scraper Pro/Downloads" "$home/C:/Program Files/Web Page Scraper Pro/Converted"
cd "$home"
export MONO_URI_DOTNETRELATIVEORABSOLUTE=true
if [ -z "$DISPLAY" ]; then
    set -- xvfb-run -a -s "-screen 0 1920x1080x24"
fi
LD_PRELOAD="$program/libwinpaths.so" exec "$@" mono "$program/WebPageScraperPro.exe"
