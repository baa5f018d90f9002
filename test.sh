#!/usr/bin/env bash
# Installs what this machine lacks, starts PostgreSQL, builds and runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")"
bash stubs/setup.sh
xvfb-run -a dotnet test tests/GarlaRen.Tests.vbproj --logger "console;verbosity=normal"
