#!/usr/bin/env bash
# Starts dalleNo here: builds, starts the SQL Server stand-in (databases in ./data, port 14330,
# demo data on the first start), adds the user running it to the search's users table, sets up
# the PDF printer and runs the program under the display (Xvfb when there is none).
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p data
bash stubs/cups-pdf.sh || echo "No printer queue: printing is unavailable."
pid=$(bash stubs/SqlServer/run.sh "$PWD/data" 14330)
trap 'kill $pid 2>/dev/null' EXIT INT TERM
dotnet build dalleNo.slnx -v q -nologo
user=$(id -un)
printf "INSERT INTO [velvovo_SysUser] ([User]) SELECT '%s' WHERE NOT EXISTS (SELECT 1 FROM [velvovo_SysUser] WHERE [User] = '%s')\n" "${user//\'/\'\'}" "${user//\'/\'\'}" > data/adduser.sql
# The program creates the users table at its first start; the user is added once it stands.
( for i in $(seq 60); do dotnet stubs/SqlServer/bin/out/SqlServer.dll --folder data --user sa --password dalleNo2020 --database dalleNo --script data/adduser.sql 2>/dev/null && break; sleep 1; done ) &
cd dalleNo/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then MONO_IOMAP=all mono dalleNo.exe; else MONO_IOMAP=all xvfb-run -a -s "-screen 0 1600x900x24" mono dalleNo.exe; fi
