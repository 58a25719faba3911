#!/usr/bin/env bash
# Starts the SQL Server stand-in (stubs/SqlServer): initialises and starts PostgreSQL when it is not
# running, creates the login role and the databases named in stubs/SqlServer/settings.conf, runs
# setup.sql on each and the library's src/isi_sistema.sql where that table is missing, then starts
# the stand-in in the background and waits until it accepts connections. SQL files given as
# arguments are then run on the last database of the settings.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
eval "$(grep -E '^[A-Z_]+=' "$here/SqlServer/settings.conf" | sed -E 's/^([A-Z_]+)=(.*)$/\1="\2"/')"
pgbin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
aspg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
if ! "$pgbin/pg_isready" -q -h 127.0.0.1 -p "$PG_PORT"; then
    if [ ! -f "$PG_DATA/PG_VERSION" ]; then
        mkdir -p "$PG_DATA"
        [ "$(id -u)" = 0 ] && chown postgres "$PG_DATA"
        aspg "$pgbin/initdb" -D "$PG_DATA" -U postgres --auth-local=trust --auth-host=scram-sha-256 >/dev/null
    fi
    aspg "$pgbin/pg_ctl" -D "$PG_DATA" -o "-p $PG_PORT -k /tmp -c listen_addresses=127.0.0.1" -l "$PG_DATA/server.log" -w start >/dev/null
fi
sql() { aspg psql -h /tmp -p "$PG_PORT" -U postgres -v ON_ERROR_STOP=1 -qAt "$@"; }
[ -n "$(sql -d postgres -c "SELECT 1 FROM pg_roles WHERE rolname = '$LOGIN'")" ] ||
    sql -d postgres -c "CREATE ROLE \"$LOGIN\" LOGIN SUPERUSER PASSWORD '$PASSWORD'"
for db in $DATABASES; do
    name=$(echo "$db" | tr '[:upper:]' '[:lower:]')
    [ -n "$(sql -d postgres -c "SELECT 1 FROM pg_database WHERE datname = '$name'")" ] ||
        sql -d postgres -c "CREATE DATABASE \"$name\" OWNER \"$LOGIN\""
    sql -d "$name" -f "$here/SqlServer/setup.sql"
    if [ "$name" != master ] && [ -z "$(sql -d "$name" -c "SELECT to_regclass('isi_sistema')")" ]; then
        sql -d "$name" -f "$here/../src/isi_sistema.sql"
    fi
done
for f in "$@"; do
    sql -d "$name" -f "$f"
done
if ! (exec 3<>"/dev/tcp/$HOST/$PORT") 2>/dev/null; then
    out="${TMPDIR:-/tmp}/lanleLix-sqlserver"
    dotnet build -v q -nologo "$here/SqlServer/SqlServer.vbproj" -o "$out" >/dev/null
    nohup dotnet "$out/SqlServerStandIn.dll" "$here/SqlServer/settings.conf" \
        >"$out.log" 2>&1 &
    for _ in $(seq 1 60); do
        (exec 3<>"/dev/tcp/$HOST/$PORT") 2>/dev/null && break
        sleep 0.5
    done
fi
(exec 3<>"/dev/tcp/$HOST/$PORT") 2>/dev/null || { echo "the SQL Server stand-in did not start" >&2; exit 1; }
echo "SQL Server stand-in on $HOST,$PORT (PostgreSQL on 127.0.0.1:$PG_PORT)"
