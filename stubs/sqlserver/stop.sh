#!/bin/bash
# Stand-in for Microsoft SQL Server: stops the TDS stand-in and the PostgreSQL that start.sh started
# (same settings as start.sh).
RUNDIR=${SQLSTUB_RUNDIR:-/tmp/obberen-sqlstub}
PGBIN=${PGBIN:-$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)}
if [ "$(id -u)" = 0 ]; then RUN="runuser -u postgres --"; DEF=/var/lib/obberen-pg; else RUN=""; DEF=$HOME/.local/share/obberen-pg; fi
[ -f "$RUNDIR/stub.pid" ] && kill "$(cat "$RUNDIR/stub.pid")" 2>/dev/null; rm -f "$RUNDIR/stub.pid"
cd / && $RUN "$PGBIN/pg_ctl" -D "${SQLSTUB_PGDATA:-$DEF}" -m fast stop >/dev/null 2>&1 || true
