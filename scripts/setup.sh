#!/usr/bin/env bash
# Installs what the build and the program need (Debian packages), starts MariaDB on 127.0.0.1
# and creates the database given as $1 (default: welvovik) with the user welvovik/welvovik,
# loading 002_Welvovik/database/*.sql in name order when the database is new.
# With "fresh" as $2 the database is dropped and loaded again.
set -euo pipefail
cd "$(dirname "$0")/.."
DB="${1:-welvovik}"
PKGS="mono-complete xvfb xauth mariadb-server mariadb-client fonts-dejavu-core odbc-mdbtools unixodbc xdg-utils"
missing=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -qq
  apt-get install -y -qq $missing >/dev/null
fi
# The program writes files on the user's desktop, as a Windows user always has one: make the folder
# that Mono gives for SpecialFolder.Desktop (XDG_DESKTOP_DIR, else ~/Desktop) where it is missing.
mkdir -p "$( . "${XDG_CONFIG_HOME:-$HOME/.config}/user-dirs.dirs" 2>/dev/null; echo "${XDG_DESKTOP_DIR:-$HOME/Desktop}")"
# Stampaxlsx prints only where Excel's ProgId is registered, as an Office install does on
# Windows; here the Office stand-in serves it, so its key goes in Mono's machine registry.
mkdir -p /etc/mono/registry/ClassesRoot/excel.application
# The program was written for MySQL 5.1 on Windows: lax mode ('' into numeric and date columns)
# and table names in any case (it writes NomiUtenti and nomiutenti alike).
CNF=/etc/mysql/mariadb.conf.d/99-welvovik.cnf
WANT='[mysqld]\nsql_mode=NO_ENGINE_SUBSTITUTION\nlower_case_table_names=1\nbind-address=127.0.0.1\n'
if [ "$(cat "$CNF" 2>/dev/null)" != "$(printf "$WANT")" ]; then
  printf "$WANT" > "$CNF"
  mysqladmin --protocol=socket -uroot shutdown >/dev/null 2>&1 || true; sleep 2
fi
if ! mysqladmin --protocol=socket -uroot status >/dev/null 2>&1; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  (service mariadb start || (mysqld_safe --bind-address=127.0.0.1 >/dev/null 2>&1 &)) >/dev/null 2>&1 || true
  for i in $(seq 1 60); do mysqladmin --protocol=socket -uroot status >/dev/null 2>&1 && break; sleep 1; done
fi
if [ "${2:-}" = "fresh" ]; then mysql -uroot -e "DROP DATABASE IF EXISTS \`$DB\`"; fi
mysql -uroot <<SQL
CREATE USER IF NOT EXISTS 'welvovik'@'localhost' IDENTIFIED BY 'welvovik';
CREATE USER IF NOT EXISTS 'welvovik'@'127.0.0.1' IDENTIFIED BY 'welvovik';
SQL
mysql -uroot -e "CREATE DATABASE IF NOT EXISTS \`$DB\` CHARACTER SET utf8mb4; GRANT ALL PRIVILEGES ON \`$DB\`.* TO 'welvovik'@'localhost'; GRANT ALL PRIVILEGES ON \`$DB\`.* TO 'welvovik'@'127.0.0.1'; FLUSH PRIVILEGES;"
# Loaded as the program's own user, so the schema's triggers are defined by the user that the
# program's copies (mysqldump/mysql) run as.
if [ "$(mysql -uroot -N -e "select count(*) from information_schema.tables where table_schema='$DB'")" = 0 ]; then
  for f in 002_Welvovik/database/*.sql; do
    [ -e "$f" ] && MYSQL_PWD=welvovik mysql -h127.0.0.1 -uwelvovik "$DB" < "$f"
  done
fi
