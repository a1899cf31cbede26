#!/bin/sh
# Builds the stand-in host process (Host/) and bundles it into a native executable named
# PCDLRN, so that it shows up as process "PCDLRN". Usage: build-host.sh [outdir]
# (default <repo>/bin). Start it with: <outdir>/PCDLRN path/to/program.prg &
set -e
here=$(cd "$(dirname "$0")" && pwd)
out=${1:-$here/../../bin}
mkdir -p "$out"
out=$(cd "$out" && pwd)
dotnet build "$here/Host/PCDLRNHost.vbproj" -c Release
cd "$here/Host/bin/Release/net48"
# mkbundle looks for its config files under its own prefix; Debian's Mono keeps them in /etc/mono.
config="--no-config --no-machine-config"
[ -f /etc/mono/config ] && [ -f /etc/mono/4.5/machine.config ] &&
    config="--config /etc/mono/config --machine-config /etc/mono/4.5/machine.config"
mkbundle --simple $config -o "$out/PCDLRN" PCDLRNHost.exe
echo "built $out/PCDLRN"
