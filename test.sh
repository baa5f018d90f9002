#!/usr/bin/env bash
# Installs what this machine lacks, starts PostgreSQL, builds and runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")"
bash stubs/setup.sh
dotnet build tests/GarlaRen.Tests.vbproj
# A window manager on the virtual display, so that report windows can be minimized.
xvfb-run -a bash -c 'openbox >/dev/null 2>&1 & sleep 1; dotnet test --no-build tests/GarlaRen.Tests.vbproj --logger "console;verbosity=normal"'
