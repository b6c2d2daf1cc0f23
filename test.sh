#!/usr/bin/env bash
# Builds everything and runs all tests: starts the stand-in company database, then the xunit tests
# under Mono with Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
bash stubs/db/setup.sh --reset
dotnet build NorritecCTe.sln -nologo -v q
xvfb-run -a dotnet test NorritecCTe.sln --no-build -nologo "$@"
