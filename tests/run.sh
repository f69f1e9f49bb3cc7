#!/usr/bin/env bash
# Builds the program and runs its tests: starts the stand-in ORCA database and update server,
# then runs the tests under Mono on a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
# Ports and folders of their own, apart from those the README's start command uses.
export ORCA_PGPORT=${ORCA_PGPORT:-55432} ORCA_UPDATE_PORT=${ORCA_UPDATE_PORT:-58089} ORCA_UPDATE_DIR=${ORCA_UPDATE_DIR:-/tmp/orca-update-test}
stubs/orca-db/start.sh
stubs/update-server/start.sh
trap 'stubs/update-server/start.sh stop' EXIT
dotnet build tests/ORCADrugCalculation2csv.Tests
# The program reads the date picker's text as yyyy/MM/dd (Japanese culture) and joins its paths
# with "\" (MONO_IOMAP); the update check goes through the stand-in update server.
LANG=ja_JP.UTF-8 MONO_IOMAP=all DOTNET_CLI_UI_LANGUAGE=en http_proxy=http://127.0.0.1:$ORCA_UPDATE_PORT \
    timeout 1200 xvfb-run -a dotnet test tests/ORCADrugCalculation2csv.Tests --no-build "$@"
