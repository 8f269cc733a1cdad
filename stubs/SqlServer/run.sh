#!/usr/bin/env bash
# Starts the SQL Server stand-in in the background on PORT, with its databases in DATA; on the
# first start it creates the database dalleNo with the demo script. Prints the server's pid.
#   bash stubs/SqlServer/run.sh DATA PORT
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
data=$1 port=$2
dotnet build "$here/SqlServer.vbproj" -v q -nologo -o "$here/bin/out" >&2
srv=(dotnet "$here/bin/out/SqlServer.dll" --folder "$data" --user sa --password dalleNo2020)
if (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null; then echo "Port $port is in use." >&2; exit 1; fi
[ -f "$data/dalleNo.db" ] || "${srv[@]}" --database dalleNo --script "$here/demo.sql"
"${srv[@]}" --port "$port" > "$data/server.log" 2>&1 &
echo $!
for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null && break; sleep 0.2; done
