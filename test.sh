#!/bin/bash
# Builds the program, the stand-ins and the tests, then runs every test under Mono and Xvfb.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build tests/ApproveForm.Tests.vbproj -nologo -v q -clp:ErrorsOnly || exit 1
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
export MONO_IOMAP=all
export FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
xvfb-run -a -s "-screen 0 1280x800x24" mono "$runner" tests/bin/Debug/net48/ApproveForm.Tests.dll -parallel none -noshadow | tee /tmp/approveform-tests.log
rc=${PIPESTATUS[0]}
awk -F'[:,]' '/Total:/ {t+=$2; e+=$4; f+=$6; s+=$8} END {printf "%d passed, %d failed, %d skipped\n", t-e-f-s, e+f, s}' /tmp/approveform-tests.log
exit $rc
