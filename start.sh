#!/bin/bash
# Builds the program and starts it on a fresh stand-in database with the sample data.
# Settings may follow as Name=Value, e.g. ./start.sh m_OtLeave=leave iCmb=2 Lang=E
set -e
cd "$(dirname "$0")"
export FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
dotnet build src/ApproveForm.vbproj -nologo -v q -clp:ErrorsOnly
cd src/bin/Debug/net48
rm -f approve.db approve.db-journal
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then exec mono ApproveForm.exe "$@"; else exec xvfb-run -a mono ApproveForm.exe "$@"; fi
