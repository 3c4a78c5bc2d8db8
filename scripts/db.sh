#!/usr/bin/env bash
# The private MariaDB of the tests and the start command: its own data folder, socket and pid
# file, bound to 127.0.0.1, user root with the password that the console's connection string
# carries.
#   db.sh start DATADIR PORT   makes DATADIR when it is new, then starts the server
#   db.sh sql DATADIR FILE...  runs SQL files on it
#   db.sh stop DATADIR
set -eu
data=$(realpath -m "$2")
pass=DB_PASSWORD_PLACEHOLDER
client() { mariadb --no-defaults --socket="$data/mysqld.sock" -uroot "$@"; }
case $1 in
start)
  if [ ! -d "$data/mysql" ]; then
    mkdir -p "$data"
    mariadb-install-db --no-defaults --user="$(id -un)" --datadir="$data" --auth-root-authentication-method=normal >"$data/install.log" 2>&1
    new=1
  fi
  setsid mariadbd --no-defaults --user="$(id -un)" --datadir="$data" --socket="$data/mysqld.sock" \
    --pid-file="$data/mysqld.pid" --bind-address=127.0.0.1 --port="$3" --skip-name-resolve \
    --log-error="$data/error.log" </dev/null >/dev/null 2>&1 &
  for _ in $(seq 120); do
    mariadb-admin --no-defaults --socket="$data/mysqld.sock" -uroot -p"$pass" ping >/dev/null 2>&1 && break
    [ "${new:-}" ] && mariadb-admin --no-defaults --socket="$data/mysqld.sock" -uroot ping >/dev/null 2>&1 && break
    sleep 0.5
  done
  if [ "${new:-}" ]; then
    client -e "CREATE USER IF NOT EXISTS root@'127.0.0.1';
      GRANT ALL ON *.* TO root@'127.0.0.1' WITH GRANT OPTION;
      ALTER USER root@'127.0.0.1' IDENTIFIED BY '$pass';
      ALTER USER root@localhost IDENTIFIED BY '$pass';"
  fi
  ;;
sql)
  shift 2
  for f in "$@"; do client -p"$pass" <"$f"; done
  ;;
stop)
  [ -f "$data/mysqld.pid" ] && kill "$(cat "$data/mysqld.pid")" 2>/dev/null || true
  for _ in $(seq 60); do [ -f "$data/mysqld.pid" ] || break; sleep 0.5; done
  ;;
esac
