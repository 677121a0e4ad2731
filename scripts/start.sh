#!/bin/bash
# Starts the program: Firebird (when it is not running), a build, then ZenleLin.exe under Mono
# (under Xvfb when there is no display). Arguments go to the program (-XDB, -DBTEST, ...).
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/db-setup.sh
dotnet build src/ZenleLin.vbproj -nologo -v q
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
if [ -n "${DISPLAY:-}" ]; then mono src/bin/Debug/ZenleLin.exe "$@"; else xvfb-run -a mono src/bin/Debug/ZenleLin.exe "$@"; fi
