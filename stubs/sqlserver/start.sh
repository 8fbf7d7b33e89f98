#!/bin/bash
# Stand-in for Microsoft SQL Server: starts PostgreSQL (the first time it also makes its data folder) and then
# the TDS stand-in in front of it, both in the background; does nothing for what already runs.
# Settings: SQLSTUB_PORT (TDS port, 1433), SQLSTUB_PGPORT (PostgreSQL port, 5433), SQLSTUB_PGDATA (data folder),
# SQLSTUB_SA_PASSWORD (sa's password when the login table is first made), SQLSTUB_RUNDIR (logs and pid file).
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
PGBIN=${PGBIN:-$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)}
[ -x "$PGBIN/postgres" ] || { echo "PostgreSQL is missing: apt-get install postgresql" >&2; exit 1; }
export SQLSTUB_PORT=${SQLSTUB_PORT:-1433} SQLSTUB_PGPORT=${SQLSTUB_PGPORT:-5433}
if [ "$(id -u)" = 0 ]; then RUN="runuser -u postgres --"; DEF=/var/lib/obberen-pg; else RUN=""; DEF=$HOME/.local/share/obberen-pg; fi
export SQLSTUB_PGDATA=${SQLSTUB_PGDATA:-$DEF}
RUNDIR=${SQLSTUB_RUNDIR:-/tmp/obberen-sqlstub}; mkdir -p "$RUNDIR"; chmod 1777 "$RUNDIR"
cd /
if [ ! -f "$SQLSTUB_PGDATA/PG_VERSION" ]; then
  mkdir -p "$SQLSTUB_PGDATA"; [ -n "$RUN" ] && chown postgres "$SQLSTUB_PGDATA"
  $RUN "$PGBIN/initdb" -D "$SQLSTUB_PGDATA" -U postgres -A trust -E UTF8 --locale=C.UTF-8 >"$RUNDIR/initdb.log"
fi
if ! $RUN "$PGBIN/pg_ctl" -D "$SQLSTUB_PGDATA" status >/dev/null 2>&1; then
  $RUN "$PGBIN/pg_ctl" -D "$SQLSTUB_PGDATA" -l "$RUNDIR/postgres.log" -w start \
    -o "-p $SQLSTUB_PGPORT -c listen_addresses=127.0.0.1 -c unix_socket_directories=$RUNDIR" >/dev/null
fi
up() { (exec 3<>"/dev/tcp/127.0.0.1/$SQLSTUB_PORT") 2>/dev/null; }
if [ -f "$RUNDIR/stub.pid" ] && kill -0 "$(cat "$RUNDIR/stub.pid")" 2>/dev/null && up; then exit 0; fi
dotnet build -c Release -v q -nologo "$HERE/SqlServerStandIn.csproj" >"$RUNDIR/build.log" || { cat "$RUNDIR/build.log"; exit 1; }
export SQLSTUB_PG=${SQLSTUB_PG:-"Host=127.0.0.1;Port=$SQLSTUB_PGPORT;Username=postgres;Database=obberen_mssql"}
nohup dotnet "$HERE/bin/Release/net10.0/SqlServerStandIn.dll" >"$RUNDIR/stub.log" 2>&1 &
echo $! >"$RUNDIR/stub.pid"
for i in $(seq 1 60); do up && exit 0; kill -0 "$(cat "$RUNDIR/stub.pid")" 2>/dev/null || break; sleep 0.5; done
cat "$RUNDIR/stub.log"; echo "SQL Server stand-in did not start" >&2; exit 1
