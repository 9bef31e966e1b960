#!/usr/bin/env bash
# Starts or stops what the programs need on this machine: MariaDB (data in run/mysql, temporary files in run/tmp,
# 127.0.0.1:13306), the SQL Server stand-in (out/SqlServerStandIn.exe, 127.0.0.1:14330), the DailyInfo stand-in
# when it is built, and the settings folders run/windows (WINDIR, SELNEZO.INI) and run/home (HOME, SELNEZO.SET).
# Usage: scripts/services.sh start|stop|reset   (db/*.sql are loaded into a fresh data folder only: to load them
# anew, stop, remove run/mysql, start; stop also ends the Xvfb that scripts/run.sh started)
set -e
export PATH="$PATH:/usr/sbin:/sbin"
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
RUN="$ROOT/run"
DATA="$RUN/mysql"
SOCK="$RUN/mysqld.sock"
DBPORT=${MARIADB_PORT:-13306}
TDSPORT=${SQLSERVER_PORT:-14330}
DIPORT=18080
TMP_ID=vktmp
TMP_PW=vktmp_pw
ME="$(id -un)"
MYSQL=(mysql --no-defaults --socket="$SOCK" -uroot --default-character-set=utf8mb4)

alive() { [ -f "$1" ] && kill -0 "$(cat "$1")" 2>/dev/null; }

start() {
  mkdir -p "$RUN/windows" "$RUN/home" "$RUN/tmp"
  local fresh=0
  if [ ! -d "$DATA/mysql" ]; then
    fresh=1
    mkdir -p "$DATA"
    mariadb-install-db --no-defaults --user="$ME" --datadir="$DATA" --tmpdir="$RUN/tmp" \
      --auth-root-authentication-method=normal --skip-test-db >"$RUN/mysql-install.log" 2>&1
  fi
  if ! alive "$RUN/mysqld.pid"; then
    mysqld --no-defaults --user="$ME" --datadir="$DATA" --tmpdir="$RUN/tmp" --port=$DBPORT --bind-address=127.0.0.1 \
      --socket="$SOCK" --pid-file="$RUN/mysqld.pid" --log-error="$RUN/mysqld.log" --skip-name-resolve \
      --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci >/dev/null 2>&1 &
    for _ in $(seq 1 60); do "${MYSQL[@]}" -e "SELECT 1" >/dev/null 2>&1 && break; sleep 0.5; done
  fi
  if [ $fresh = 1 ]; then
    "${MYSQL[@]}" -e "DELETE FROM mysql.global_priv WHERE User=''; FLUSH PRIVILEGES;
      CREATE DATABASE VK CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;"
    for f in "$ROOT"/db/*.sql; do
      [ -f "$f" ] && { "${MYSQL[@]}" VK <"$f" || echo "services.sh: loading ${f#$ROOT/} failed" >&2; }
    done
  fi
  if [ ! -f "$RUN/windows/SELNEZO.INI" ]; then
    printf '[CONNECTION]\r\nSQLServerName=127.0.0.1,%s\r\nDataBaseName=VK\r\nUserTmp_ID=%s\r\nUserTmp_PW=%s\r\n' \
      $TDSPORT $TMP_ID $TMP_PW >"$RUN/windows/SELNEZO.INI"
  fi
  # NSI reaches the DailyInfo stand-in as its HTTP proxy (SET [NSI], as FrmProxyTuner writes it).
  if ! grep -qs '^\[NSI\]' "$RUN/home/SELNEZO.SET"; then
    printf '[NSI]\r\nProxyType=2\r\nProxyHTTP=127.0.0.1\r\nProxyPort=%s\r\n' $DIPORT >>"$RUN/home/SELNEZO.SET"
  fi
  if ! alive "$RUN/sqlserver.pid"; then
    MARIADB_PORT=$DBPORT nohup mono "$ROOT/out/SqlServerStandIn.exe" $TDSPORT >"$RUN/sqlserver.log" 2>&1 &
    echo $! >"$RUN/sqlserver.pid"
  fi
  # The DailyInfo stand-in (stubs/DailyInfo), started as soon as it is built.
  if [ -f "$ROOT/out/DailyInfoStandIn.exe" ] && ! alive "$RUN/dailyinfo.pid"; then
    nohup mono "$ROOT/out/DailyInfoStandIn.exe" $DIPORT >"$RUN/dailyinfo.log" 2>&1 &
    echo $! >"$RUN/dailyinfo.pid"
  fi
  for _ in $(seq 1 40); do (exec 3<>/dev/tcp/127.0.0.1/$TDSPORT) 2>/dev/null && break; sleep 0.25; done
}

stop() {
  for p in dailyinfo sqlserver xvfb; do
    alive "$RUN/$p.pid" && kill "$(cat "$RUN/$p.pid")"
    rm -f "$RUN/$p.pid"
  done
  if alive "$RUN/mysqld.pid"; then
    kill "$(cat "$RUN/mysqld.pid")"
    for _ in $(seq 1 60); do alive "$RUN/mysqld.pid" || break; sleep 0.5; done
  fi
}

# A fresh database VK from db/*.sql on the running server (the logins stay: their CREATE USER lines fail quietly).
reset() {
  "${MYSQL[@]}" -e "DROP DATABASE IF EXISTS VK; CREATE DATABASE VK CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;"
  for f in "$ROOT"/db/*.sql; do "${MYSQL[@]}" --force VK <"$f" 2>/dev/null; done
  return 0
}

case "$1" in
  start) start ;;
  stop) stop ;;
  reset) reset ;;
  *) echo "usage: $0 start|stop|reset" >&2; exit 2 ;;
esac
