#!/usr/bin/env bash
# Builds everything and runs the tests against a fresh SQL Server stand-in, under a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
data=$(mktemp -d)
pid=$(bash stubs/SqlServer/run.sh "$data" 14330)
trap 'kill $pid 2>/dev/null; rm -rf "$data"' EXIT INT TERM
dotnet build dalleNo.slnx -v q -nologo
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1600x900x24" dotnet test tests --no-build
