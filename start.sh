#!/usr/bin/env bash
# Starts KFZTSE.exe as a user would: builds, lays out an installation folder (KFZTSE_HOME, default
# ./install: the exe, its DLLs, KFZTSE.exe.config, Daten/, TMP/) and runs the program there under
# Mono. Arguments are passed on (the service argument brings the Setup and Init tabs).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build KFZTSE.slnx -nologo -v q >/dev/null
out=002_KFZTSE/src/bin/Debug/net48
inst=${KFZTSE_HOME:-$PWD/install}
mkdir -p "$inst/Daten/TSEEXPORT" "$inst/TMP"
cp "$out"/*.dll "$out"/KFZTSE.exe "$inst/"
[ -f "$inst/KFZTSE.exe.config" ] || cp "$out/KFZTSE.exe.config" "$inst/"
cd "$inst"
MONO_IOMAP=all mono KFZTSE.exe "$@"
