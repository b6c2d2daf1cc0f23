#!/usr/bin/env bash
# Builds everything and runs all tests: starts the stand-in company database, then the xunit tests
# under Mono with Xvfb. A test still running after 15 minutes ends the run, which names it.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
bash stubs/db/setup.sh --reset
dotnet build NorritecCTe.sln -nologo -v q
xvfb-run -a dotnet test NorritecCTe.sln --no-build -nologo --blame-hang-timeout 15m --blame-hang-dump-type none "$@"
