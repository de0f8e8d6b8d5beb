#!/usr/bin/env bash
# ./start.sh NAME: builds if needed and starts program NAME under Mono on the caller's display.
set -euo pipefail
. "$(dirname "$0")/setup.sh"
name=${1:?usage: ./start.sh CheckIn}
install_packages
build_stubs
build_solution
out=$(dirname "$(ls "$ROOT"/0*/{src,example}/bin/Debug/net48/"$name".exe 2>/dev/null)")
case $name in
    CheckIn) make_jalnoto "$out"; start_cups ;;
    *) start_mysql ;;
esac
cd "$out"
exec mono "$name.exe"
