# Sourced by test.sh and start.sh: installs what a fresh machine lacks, builds the stand-ins in
# stubs/ and the solution, and sets the environment the programs run in under Mono.
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
STUBS_OUT=$ROOT/stubs/build
MYSQL_DIR=$ROOT/.mariadb
export PATH="$ROOT/stubs:$PATH" MONO_IOMAP=all ODBCSYSINI=$STUBS_OUT DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

install_packages() {
    local p missing=""
    for p in mono-complete xvfb gcc unixodbc unixodbc-dev libsqliteodbc sqlite3 mariadb-server cups printer-driver-cups-pdf poppler-utils; do
        dpkg-query -W -f='${Status}' "$p" 2>/dev/null | grep -q "ok installed" || missing="$missing $p"
    done
    if [ -n "$missing" ]; then
        apt-get update -qq && env -u ODBCSYSINI DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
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

# MariaDB on 127.0.0.1:3306 with its data in .mariadb/, run from a link named mysqld (the tools
# look the server up by that process name) beside the clients mysqldump and mysql, with the
# databases, accounts and POS schema the code names. Table names are case-insensitive, as on the
# Windows servers the code was written for.
start_mysql() {
    local sql="mariadb --no-defaults --socket=$MYSQL_DIR/mysqld.sock -uroot"
    if ! $sql -e 'select 1' >/dev/null 2>&1; then
        mkdir -p "$MYSQL_DIR/bin"
        [ -x "$MYSQL_DIR/bin/mysqld" ] || ln -f /usr/sbin/mariadbd "$MYSQL_DIR/bin/mysqld" 2>/dev/null \
            || cp /usr/sbin/mariadbd "$MYSQL_DIR/bin/mysqld"
        ln -sf /usr/bin/mariadb-dump "$MYSQL_DIR/bin/mysqldump"
        ln -sf /usr/bin/mariadb "$MYSQL_DIR/bin/mysql"
        [ -d "$MYSQL_DIR/data/mysql" ] || mariadb-install-db --no-defaults --datadir="$MYSQL_DIR/data" \
            --user=root --lower-case-table-names=1 --auth-root-authentication-method=socket >/dev/null
        (setsid "$MYSQL_DIR/bin/mysqld" --no-defaults --basedir=/usr --datadir="$MYSQL_DIR/data" --user=root \
            --bind-address=127.0.0.1 --port=3306 --socket="$MYSQL_DIR/mysqld.sock" \
            --pid-file="$MYSQL_DIR/mysqld.pid" --log-error="$MYSQL_DIR/error.log" --lower-case-table-names=1 \
            --character-set-server=utf8mb4 >/dev/null 2>&1 &)
        for _ in $(seq 60); do $sql -e 'select 1' >/dev/null 2>&1 && break; sleep 1; done
    fi
    $sql <<SQL
ALTER USER root@localhost IDENTIFIED VIA unix_socket OR mysql_native_password USING PASSWORD('PASSWORD_PLACEHOLDER');
DROP USER IF EXISTS ''@localhost, ''@'$(hostname)';
CREATE DATABASE IF NOT EXISTS jalnoto;
CREATE DATABASE IF NOT EXISTS appdb;
CREATE USER IF NOT EXISTS jalnoto IDENTIFIED VIA mysql_native_password USING PASSWORD('PASSWORD_PLACEHOLDER');
GRANT ALL ON jalnoto.* TO jalnoto;
CREATE USER IF NOT EXISTS appuser IDENTIFIED VIA mysql_native_password USING PASSWORD('YOUR_PASSWORD') OR mysql_native_password USING PASSWORD('<password>');
GRANT ALL ON appdb.* TO appuser;
SQL
    for db in jalnoto appdb; do
        [ "$($sql -N -e "select count(*) from information_schema.tables where table_schema='$db'")" != 0 ] \
            || $sql "$db" < "$ROOT/pos.sql"
    done
}

# Returns once the server process has ended, as Windows' `net stop` does.
stop_mysql() {
    local pid=$(cat "$MYSQL_DIR/mysqld.pid" 2>/dev/null)
    mariadb-admin --no-defaults --socket="$MYSQL_DIR/mysqld.sock" -uroot shutdown 2>/dev/null || true
    while [ -n "$pid" ] && kill -0 "$pid" 2>/dev/null; do sleep 0.2; done
}

# The default printer is a stand-in: CUPS with cups-pdf, which writes each job as a PDF file into
# the printing user's ~/PDF.
start_cups() {
    lpstat -r 2>/dev/null | grep -q "scheduler is running" || { cupsd; sleep 1; }
    lpstat -v PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
    lpadmin -d PDF
}
