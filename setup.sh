# Sourced by test.sh and start.sh: installs what a fresh machine lacks, builds the stand-ins in
# stubs/ and the solution, and sets the environment the programs run in under Mono.
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
STUBS_OUT=$ROOT/stubs/build
export MONO_IOMAP=all ODBCSYSINI=$STUBS_OUT DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

install_packages() {
    local packages="mono-complete xvfb xdotool imagemagick gcc unixodbc unixodbc-dev libsqliteodbc sqlite3"
    local missing=$(dpkg-query -W -f='${Package} ${Status}\n' $packages 2>/dev/null | grep -v ' installed$' | cut -d' ' -f1)
    missing="$missing $(for p in $packages; do dpkg-query -W "$p" >/dev/null 2>&1 || echo "$p"; done)"
    if [ -n "${missing// /}" ]; then
        apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
    fi
}

build_stubs() {
    mkdir -p "$STUBS_OUT"
    local odbc=/usr/lib/$(dpkg-architecture -qDEB_HOST_MULTIARCH 2>/dev/null || gcc -print-multiarch)/odbc
    if [ ! -f "$STUBS_OUT/libaccessodbc.so" ] || [ "$ROOT/stubs/accessodbc.c" -nt "$STUBS_OUT/libaccessodbc.so" ]; then
        gcc -shared -fPIC -O2 -o "$STUBS_OUT/libaccessodbc.so" "$ROOT/stubs/accessodbc.c" \
            -Wl,--no-as-needed "$odbc/libsqlite3odbc.so" -Wl,-rpath,"$odbc" -ldl
    fi
    printf '[Microsoft Access Driver (*.mdb)]\nDriver=%s\n' "$STUBS_OUT/libaccessodbc.so" > "$STUBS_OUT/odbcinst.ini"
    touch "$STUBS_OUT/odbc.ini"
}

build_solution() {
    dotnet build "$ROOT/Pos.slnx" -nologo -v q
}

# Makes the program's Jalnoto.mdb (an SQLite file here) from the shipped schema when none is there.
make_jalnoto() {
    [ -f "$1/Jalnoto.mdb" ] || sqlite3 "$1/Jalnoto.mdb" < "$1/Jalnoto.sql"
}
