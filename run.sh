#!/usr/bin/env bash
# Builds if needed, starts the stand-in web service, then runs CollectionXT with the given arguments.
set -e
cd "$(dirname "$0")"
. ./scripts/setup.sh
OUT=CollectionXT/src/bin/Debug
if [ ! -f "$OUT/CollectionXT.exe" ] || [ -n "$(find CollectionXT CollectionXTData CollectionXTParsers ImageListViewCustomRenderers Monitor64 stubs -newer "$OUT/CollectionXT.exe" -name '*.vb' -o -newer "$OUT/CollectionXT.exe" -name '*.cs' 2>/dev/null | head -1)" ]; then
  dotnet build CollectionXT.sln -v:q -nologo 2>&1 | grep -E " error |Build succeeded" | sort -u
fi
if [ ! -f "$OUT/CollectionXT.exe" ]; then
  echo "CollectionXT.exe was not built (see the build errors above)."
  exit 1
fi
start_webservices "$OUT"
trap stop_webservices EXIT
# explorer.exe and Monitor64.exe are started by name: the program's folder is on PATH.
PATH="$PWD/$OUT:$PATH" with_display mono "$OUT/CollectionXT.exe" "$@"
