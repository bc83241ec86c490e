#!/usr/bin/env bash
# Stand-in for the payroll product's data: makes the sample year folders 2022, 2023 and 2024 (each
# with KYUYO.MDB, SYOKUIN.MDB and KIHON.MDB as SQLite files) in the folder given, which is the
# folder of the linkage database. 2024 is the processing year, paid up to July.
# Names are written with ASCII digits (住所1): the ADO stand-in folds full-width digits in names,
# as Jet did not tell them apart.
# Usage: make_years.sh FOLDER
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
dest="$1"
for year in 2022 2023 2024; do
  months=12
  [ "$year" = 2024 ] && months=7
  dir="$dest/$year"
  mkdir -p "$dir"
  for file in KYUYO SYOKUIN KIHON; do
    rm -f "$dir/$file.MDB"
    { echo "CREATE TEMP TABLE 年度 AS SELECT $year AS 年, $months AS 月数;"
      cat "$here/staff.sql" "$here/$file.sql"; } | sqlite3 -bail "$dir/$file.MDB"
  done
done
