#!/usr/bin/env bash
# Builds the site, starts it with the sample data (start.sh), runs all the tests under Mono and
# stops what it started.
set -euo pipefail
cd "$(dirname "$0")"
trap './start.sh stop' EXIT
./start.sh
dotnet test tests/Tests.vbproj -nologo
