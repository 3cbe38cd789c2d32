#!/usr/bin/env bash
# Starts/stops what the program and the tests need: MariaDB (own data folder, 127.0.0.1) and the
# SQL Server stand-in (stubs/SqlServer, TDS on 127.0.0.1:1433). Used by test.sh and start.sh.
#   source scripts/services.sh; services_install; services_start; ...; services_stop
ROOT=${ROOT:-$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)}
RUN=${RUN:-$ROOT/.run}
MDB_PORT=${MDB_PORT:-3306}
TDS_PORT=${TDS_PORT:-1433}
DB_NAME=${DB_NAME:-plantafel}
DB_USER=${DB_USER:-plantafel}
DB_PASS=${DB_PASS:-plantafel}
# Mono reads the machine registry from /etc/mono/registry unless told otherwise; the key below lives here.
MONO_REGISTRY_PATH=${MONO_REGISTRY_PATH:-$HOME/.mono/registry}
export MDB_PORT TDS_PORT DB_NAME DB_USER DB_PASS MONO_REGISTRY_PATH

services_install() {
  local need=()
  for p in mono-complete xvfb xauth mariadb-server openssh-server openssl; do
    dpkg -s "$p" >/dev/null 2>&1 || need+=("$p")
  done
  if [ ${#need[@]} -gt 0 ]; then
    echo "installing ${need[*]}"
    SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
    $SUDO apt-get update -qq && DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -qq "${need[@]}" >/dev/null
  fi
  # modFrameworkCheck looks for the .NET Framework 4 key; an installed framework writes it, Mono's registry lacks it.
  local reg="$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/net framework setup/ndp/v4/full"
  if [ ! -f "$reg/values.xml" ]; then
    mkdir -p "$reg"
    printf '<values>\n<value name="Install" type="int">1</value>\n<value name="Release" type="int">528040</value>\n<value name="Version" type="string">4.8.03761</value>\n</values>\n' >"$reg/values.xml"
  fi
}

mariadb_start() {
  local D=$RUN/mariadb SOCK=$RUN/mariadb/run/mysqld.sock
  mkdir -p "$D/data" "$D/run"
  if [ ! -d "$D/data/mysql" ]; then
    mariadb-install-db --no-defaults --user=root --datadir="$D/data" --lower-case-table-names=1 \
      --auth-root-authentication-method=socket --skip-test-db >"$D/install.log" 2>&1
  fi
  if [ -f "$D/run/mariadbd.bgpid" ] && kill -0 "$(cat "$D/run/mariadbd.bgpid")" 2>/dev/null; then return 0; fi
  nohup mariadbd --no-defaults --user=root --datadir="$D/data" --socket="$SOCK" --pid-file="$D/run/mysqld.pid" \
    --port="$MDB_PORT" --bind-address=127.0.0.1 --skip-name-resolve --lower-case-table-names=1 --sql-mode=MSSQL \
    --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci --log-error="$D/mysqld.err" \
    --innodb-buffer-pool-size=128M --skip-log-bin >/dev/null 2>&1 &
  echo $! >"$D/run/mariadbd.bgpid"
  for i in $(seq 1 120); do
    mariadb-admin --no-defaults --socket="$SOCK" -uroot ping >/dev/null 2>&1 && break
    kill -0 "$(cat "$D/run/mariadbd.bgpid")" 2>/dev/null || { echo "mariadbd died"; tail -20 "$D/mysqld.err"; return 1; }
    sleep 0.5
  done
  mariadb --no-defaults --socket="$SOCK" -uroot <<SQL
CREATE DATABASE IF NOT EXISTS $DB_NAME CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS '$DB_USER'@'127.0.0.1' IDENTIFIED BY '$DB_PASS';
CREATE USER IF NOT EXISTS '$DB_USER'@'localhost' IDENTIFIED BY '$DB_PASS';
GRANT ALL PRIVILEGES ON *.* TO '$DB_USER'@'127.0.0.1';
GRANT ALL PRIVILEGES ON *.* TO '$DB_USER'@'localhost';
FLUSH PRIVILEGES;
SQL
}

mariadb_stop() {
  local P; P=$(cat "$RUN/mariadb/run/mariadbd.bgpid" 2>/dev/null || true)
  [ -n "$P" ] && kill -0 "$P" 2>/dev/null || return 0
  kill -TERM "$P"; for i in $(seq 1 60); do kill -0 "$P" 2>/dev/null || return 0; sleep 0.5; done
}

services_start() {
  mkdir -p "$RUN"
  mariadb_start || return 1
  if [ -f "$ROOT/scripts/sqlserver.sh" ]; then source "$ROOT/scripts/sqlserver.sh"; sqlserver_start || return 1; fi
}

services_stop() {
  if [ -f "$ROOT/scripts/sqlserver.sh" ]; then source "$ROOT/scripts/sqlserver.sh"; sqlserver_stop; fi
  mariadb_stop
}
