#!/usr/bin/env bash
# Starts the site anew, then runs the tests against it.
set -euo pipefail
cd "$(dirname "$0")"
./start.sh
dotnet test tests/Tests.vbproj
