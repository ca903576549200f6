#!/usr/bin/env bash
# Starts KFZTSE.exe as a user would: builds, lays out an installation folder (KFZTSE_HOME, default
# ./install: the exe, its DLLs, KFZTSE.exe.config, Daten/, TMP/) and runs the program there under
# Mono. Arguments are passed on (the service argument brings the Setup and Init tabs). The TSE
# stand-in (stubs/TSEStandIn) is started first on port 10001 and stopped when the program ends.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build KFZTSE.slnx -nologo -v q >/dev/null
out=002_KFZTSE/src/bin/Debug/net48
inst=${KFZTSE_HOME:-$PWD/install}
mkdir -p "$inst/Daten/TSEEXPORT" "$inst/TMP"
cp "$out"/*.dll "$out"/KFZTSE.exe "$inst/"
[ -f "$inst/KFZTSE.exe.config" ] || cp "$out/KFZTSE.exe.config" "$inst/"
mono stubs/TSEStandIn/bin/Debug/net48/TSEStandIn.exe 10001 "$inst/TSE" &
tse=$!
trap 'kill $tse 2>/dev/null || true' EXIT
sleep 2
cd "$inst"
MONO_IOMAP=all mono KFZTSE.exe "$@"
