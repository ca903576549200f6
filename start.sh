#!/usr/bin/env bash
# Starts KFZTSE.exe as a user would: builds, lays out an installation folder (KFZTSE_HOME, default
# ./install: the exe, its DLLs, KFZTSE.exe.config, Daten/, TMP/) and runs the program there under
# Mono. Arguments are passed on (the service argument brings the Setup and Init tabs). The TSE
# stand-in (stubs/TSEStandIn) is started first on port 10001 and stopped when the program ends.
# The stand-ins for the export's copy lie beside the program as an installation has them:
# vutil32.exe, Daten/NPAR-R07.DAT and libservercomm.so, which fetches from the TSE stand-in's folder.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build KFZTSE.slnx -nologo -v q >/dev/null
out=002_KFZTSE/src/bin/Debug/net48
inst=${KFZTSE_HOME:-$PWD/install}
mkdir -p "$inst/Daten/TSEEXPORT" "$inst/TMP"
cp "$out"/*.dll "$out"/KFZTSE.exe "$inst/"
[ -f "$inst/KFZTSE.exe.config" ] || cp "$out/KFZTSE.exe.config" "$inst/"
cp stubs/vutil32/bin/Debug/net48/vutil32.exe stubs/libservercomm/bin/libservercomm.so "$inst/"
[ -f "$inst/Daten/NPAR-R07.DAT" ] || cp stubs/vutil32/Daten/NPAR-R07.DAT "$inst/Daten/"
export KFZTSE_TSE_EXPORT="$inst/TSE"
mono stubs/TSEStandIn/bin/Debug/net48/TSEStandIn.exe 10001 "$KFZTSE_TSE_EXPORT" &
tse=$!
trap 'kill $tse 2>/dev/null || true' EXIT
sleep 2
cd "$inst"
MONO_IOMAP=all mono KFZTSE.exe "$@"
