#!/usr/bin/env bash
# Builds the program and starts it on the sample data: the linkage database beside the program
# (made by the build) and the sample payroll year folders beside it (stubs/payroll), with the
# current year's folder written to the program's settings file when none is set there.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/AldaZo.vbproj -nologo -v q
bin="$(pwd)/src/bin/Debug/net48"
[ -f "$bin/2024/KYUYO.MDB" ] || bash stubs/payroll/make_years.sh "$bin"

# coop.ini in the user's application-data folder (Mono: $XDG_CONFIG_HOME or ~/.config).
ini="${XDG_CONFIG_HOME:-$HOME/.config}/evtarex/coop.ini"
mkdir -p "$(dirname "$ini")"
touch "$ini"
if ! grep -q '^KYUYO_DATA=.' "$ini"; then
  sed -i '/^KYUYO_DATA=/d' "$ini"
  if grep -q '^\[ENV\]' "$ini"; then
    sed -i "/^\[ENV\]/a KYUYO_DATA=$bin/2024" "$ini"
  else
    printf '[ENV]\nKYUYO_DATA=%s\n' "$bin/2024" >> "$ini"
  fi
fi

run=()
[ -z "${DISPLAY:-}" ] && run=(xvfb-run -a)
cd "$bin"
MONO_IOMAP=all exec "${run[@]}" mono AldaZo.exe
