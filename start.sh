#!/usr/bin/env bash
# Starts the add-on as the SAP client would, with the stand-ins: the company database, the SEFAZ,
# licence and SMTP stand-ins in the background, then the add-on under Mono with Xvfb. While the
# add-on ends to have the client restarted (its version steps ask for that), it is started again.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# The build output folder of a project (its own bin/, or the BUILD_SLOT folder).
out() { if [ -n "${BUILD_SLOT:-}" ]; then echo "/tmp/slots/$BUILD_SLOT/$1/bin/Debug/net48"; else echo "$2/bin/Debug/net48"; fi; }
# As the client: started under one X display, it starts the add-on again each time the add-on ends
# to have the client restarted.
if [ "${1:-}" = "--client" ]; then
  exe="$(out NorritecCTe 001_NorritecCTe/src)/NorritecCTe.exe"
  # The last step saved by the add-on's version steps ("none" while their table does not exist yet).
  last_step() {
    psql -h 127.0.0.1 -p "${COMPANY_DB_PORT:-5433}" -U postgres -d "${COMPANY_DB_NAME:-SBO_COMPANY}" -tAc \
      'SELECT COALESCE(MAX("U_NumUltimoPasso"), -1) FROM "@LORLEZA_CTE_VS"' 2>/dev/null || echo none
  }
  tries=0
  while true; do
    before="$(last_step)"
    code=0
    mono "$exe" || code=$?
    [ "$code" = 0 ] || echo "The add-on ended with code $code." >&2
    after="$(last_step)"
    # Now and then the X server turns a new client away: that start is tried again (3 times at most).
    if [ "$code" != 0 ] && [ "$after" = "$before" ] && [ "$tries" -lt 3 ]; then tries=$((tries + 1)); continue; fi
    tries=0
    # Started again only while the version steps went on in this start and are not finished.
    if [ "$before" = "107" ] || [ "$after" = "$before" ]; then break; fi
    echo "The add-on asked for a restart of the client (version steps saved: $after); starting it again." >&2
  done
  exit 0
fi
bash stubs/db/setup.sh
dotnet build 001_NorritecCTe/src/NorritecCTe.vbproj -nologo -v q -clp:ErrorsOnly
pids=()
trap 'for p in "${pids[@]}"; do kill "$p" 2>/dev/null || true; done' EXIT
for s in LicenseServer SmtpServer SefazServer; do
  if dotnet build "stubs/$s/$s.vbproj" -nologo -v q -clp:ErrorsOnly && [ -f "$(out $s stubs/$s)/$s.exe" ]; then
    mono "$(out $s stubs/$s)/$s.exe" & pids+=($!)
  else
    echo "$s is not built; starting without it." >&2
  fi
done
xvfb-run -a bash "$0" --client
