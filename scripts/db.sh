# Shared by start.sh and test.sh: MariaDB for PremiumKanri (sourced, not run).
# db_server PORT DIR: starts a private MariaDB server with its data in DIR, listening on 127.0.0.1:PORT,
# with the application's user premium/premium, unless one already answers there.
db_server() {
  local port=$1 dir=$2
  if ! mysqladmin -h 127.0.0.1 -P "$port" -u premium -ppremium ping >/dev/null 2>&1; then
    if [ ! -d "$dir/mysql" ]; then
      mkdir -p "$dir"
      mariadb-install-db --datadir="$dir" --user=root --auth-root-authentication-method=socket >/dev/null || return 1
    fi
    mariadbd --datadir="$dir" --port="$port" --bind-address=127.0.0.1 --socket="$dir/mysqld.sock" \
      --pid-file="$dir/mysqld.pid" --user=root --log-error="$dir/error.log" >/dev/null 2>&1 &
    for _ in $(seq 60); do mysqladmin --socket="$dir/mysqld.sock" ping >/dev/null 2>&1 && break; sleep 0.5; done
    mysql --socket="$dir/mysqld.sock" -e "CREATE USER IF NOT EXISTS 'premium'@'127.0.0.1' IDENTIFIED BY 'premium';
      GRANT ALL ON *.* TO 'premium'@'127.0.0.1';" || return 1
  fi
}
# db_load PORT FILE...: runs SQL files as the application's user.
db_load() {
  local port=$1; shift
  cat "$@" | mysql -h 127.0.0.1 -P "$port" -u premium -ppremium --default-character-set=utf8mb4
}
