#!/usr/bin/env bash
# SQL Server stand-in (stubs/SqlServer): TDS on 127.0.0.1:$TDS_PORT, statements handed to MariaDB on $MDB_PORT.
# Sourced by scripts/services.sh. sqlserver_start starts the built stand-in and loads db/schema.sql into a
# fresh database $DB_NAME (dropped and created again) through it; sqlserver_stop ends it by its PID.
ROOT=${ROOT:-$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)}
RUN=${RUN:-$ROOT/.run}
SQLSERVER_EXE=$ROOT/stubs/SqlServer/bin/Debug/net48/SqlServer.exe

sqlserver_start() {
  mkdir -p "$RUN"
  [ -f "$SQLSERVER_EXE" ] || { echo "SqlServer.exe not built"; return 1; }
  if [ -f "$RUN/sqlserver.pid" ] && kill -0 "$(cat "$RUN/sqlserver.pid")" 2>/dev/null; then
    echo "sql server stand-in already running"
  else
    MDB_PORT=$MDB_PORT nohup mono "$SQLSERVER_EXE" "$TDS_PORT" >"$RUN/sqlserver.log" 2>&1 &
    echo $! >"$RUN/sqlserver.pid"
    local up=""
    for i in $(seq 1 60); do
      (exec 3<>"/dev/tcp/127.0.0.1/$TDS_PORT") 2>/dev/null && { up=1; break; }
      kill -0 "$(cat "$RUN/sqlserver.pid")" 2>/dev/null || break
      sleep 0.25
    done
    [ -n "$up" ] || { echo "sql server stand-in did not come up"; tail -20 "$RUN/sqlserver.log"; return 1; }
  fi
  TDS_PORT=$TDS_PORT DB_NAME=$DB_NAME DB_USER=$DB_USER DB_PASS=$DB_PASS mono "$SQLSERVER_EXE" --apply "$ROOT/db/schema.sql"
}

sqlserver_stop() {
  local P; P=$(cat "$RUN/sqlserver.pid" 2>/dev/null || true)
  [ -n "$P" ] && kill -0 "$P" 2>/dev/null && kill -TERM "$P"
  rm -f "$RUN/sqlserver.pid"
  return 0
}
