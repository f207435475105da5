#!/usr/bin/env bash
# Builds and starts the site (start.sh), then builds and runs the tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
./start.sh
(cd tests && dotnet build -nologo -v q)
mono tests/bin/Tests.exe
