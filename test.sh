#!/usr/bin/env bash
# The test command: installs, builds and starts what the tests need, then runs every test.
set -euo pipefail
. "$(dirname "$0")/setup.sh"
install_packages
build_stubs
start_mysql
start_cups
build_solution
xvfb-run -a dotnet test "$ROOT/Pos.slnx" --no-build -nologo -m:1
