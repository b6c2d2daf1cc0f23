#!/usr/bin/env bash
# Starts the add-on as the SAP client would, with the stand-ins: the company database, then the add-on
# under Mono with Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
bash stubs/db/setup.sh
dotnet build 001_NorritecCTe/src/NorritecCTe.vbproj -nologo -v q
exe=001_NorritecCTe/src/bin/Debug/net48/NorritecCTe.exe
if [ ! -f "$exe" ]; then
  echo "The add-on does not start yet: SubMain.vb is not in the build (see README, 'State')." >&2
  exit 1
fi
xvfb-run -a mono "$exe"
