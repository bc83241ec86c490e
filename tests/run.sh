#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under mono
# (under xvfb-run where there is no display, since some tests open forms).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/AldaZo.Tests/AldaZo.Tests.vbproj -nologo -v q
out=tests/AldaZo.Tests/bin/Debug/net48
run=()
[ -z "${DISPLAY:-}" ] && run=(xvfb-run -a)
set +e
# One test at a time (forms share one UI), a fresh user folder for the ini file (coop.ini) and a
# temporary folder of this run's own (the program's CSV work files have fixed names there).
export XDG_CONFIG_HOME=$(mktemp -d) TMPDIR=$(mktemp -d)
trap 'rm -rf "$XDG_CONFIG_HOME" "$TMPDIR"' EXIT
MONO_IOMAP=all "${run[@]}" mono "$out/xunit.console.exe" "$out/AldaZo.Tests.dll" -noshadow -parallel none -xml "$out/results.xml" "$@"
rc=$?
set -e
if [ -f "$out/results.xml" ]; then
  total=$(grep -o '<assembly [^>]*' "$out/results.xml" | grep -o ' total="[0-9]*"' | grep -o '[0-9]*' || echo 0)
  failed=$(grep -o '<assembly [^>]*' "$out/results.xml" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*' || echo 0)
  errors=$(grep -o '<assembly [^>]*' "$out/results.xml" | grep -o ' errors="[0-9]*"' | grep -o '[0-9]*' || echo 0)
  echo "$((total - failed)) passed, $((failed + errors)) failed"
  [ "$total" -gt 0 ] || rc=1
fi
exit $rc
