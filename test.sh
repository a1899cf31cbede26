#!/usr/bin/env bash
# Builds both parts, the stand-ins and the tests, then runs all tests under Mono.
# Needs a display for Windows Forms: with none set, it runs under xvfb-run.
set -euo pipefail
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" "$0" "$@"; fi
dotnet build tests/FeatureEdit.Tests/FeatureEdit.Tests.vbproj -c Release -nologo -v q -clp:ErrorsOnly
bash stubs/PCDLRN/build-host.sh "$PWD/bin" >/dev/null
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
export MONO_IOMAP=all PCDLRN_HOST="$PWD/bin/PCDLRN"
cd tests/FeatureEdit.Tests/bin/Release/net48
mono "$packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" FeatureEdit.Tests.dll --inprocess --noresult "$@"
