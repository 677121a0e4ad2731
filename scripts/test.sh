#!/bin/bash
# On a clean Debian machine: installs what is missing, starts Firebird, (re)creates the DOMO
# database, builds the program and runs its tests under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v isql-fb >/dev/null; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-devel xvfb firebird3.0-server >/dev/null
fi
bash scripts/db-setup.sh --new
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
dotnet build tests/ZenleLin.Tests.vbproj -nologo -v q
xvfb-run -a dotnet test tests/ZenleLin.Tests.vbproj --no-build -nologo
