#!/usr/bin/env bash
# Builds the program and starts it on the sample data: the linkage database beside the program
# (made by the build) and the sample payroll year folders beside it (stubs/payroll). On the first
# start the program asks for the payroll data: pick the folder 2024 beside the program.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/AldaZo.vbproj -nologo -v q
bin="$(pwd)/src/bin/Debug/net48"
[ -f "$bin/2024/KYUYO.MDB" ] || bash stubs/payroll/make_years.sh "$bin"

run=()
[ -z "${DISPLAY:-}" ] && run=(xvfb-run -a)
cd "$bin"
MONO_IOMAP=all exec "${run[@]}" mono AldaZo.exe
