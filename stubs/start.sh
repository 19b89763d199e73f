#!/usr/bin/env bash
# Starts the program with its stand-ins: builds the program, the site stand-in (stubs/site, on
# port 8765, where the settings point by default) and the player stand-in (stubs/player), points
# ZalnedexBMPlay in config.ini at the player, and runs the program (under Xvfb when there is no
# display). The site stand-in stops when the program ends.
set -e
cd "$(dirname "$0")/.."
. stubs/env.sh
for p in src stubs/site stubs/player; do dotnet build "$p" -v q -nologo; done
PLAYER="$PWD/stubs/player/bin/Debug/net48/"
mono stubs/site/bin/Debug/net48/site.exe 8765 &
SITE=$!
trap 'kill $SITE' EXIT
cd src/bin/Debug/net48
grep -qs ZalnedexBMPlay config.ini || printf '[zalnedexIRmemo PE]\nZalnedexBMPlay=%s\n' "$PLAYER" >> config.ini
if [ -n "${DISPLAY:-}" ]; then mono prinoRex.exe; else xvfb-run -a mono prinoRex.exe; fi
