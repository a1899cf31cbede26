#!/usr/bin/env bash
# Starts the stand-in host on a part program file (the example when none is given), then
# FeatureEdit under Mono; the host is stopped when FeatureEdit ends.
set -euo pipefail
cd "$(dirname "$0")"
program=$(realpath "${1:-stubs/PCDLRN/Example.prg}")
dotnet build 001_FeatureEdit/src/App.vbproj -c Release -nologo -v q -clp:ErrorsOnly
bash stubs/PCDLRN/build-host.sh "$PWD/bin" >/dev/null
bin/PCDLRN "$program" &
host=$!
trap 'kill $host' EXIT
sleep 1
MONO_IOMAP=all mono 001_FeatureEdit/src/bin/Release/net48/AutoFeatureEdit.exe
