#!/usr/bin/env bash
# Makes the program's local database: starts MariaDB when it is not running, creates the database
# adb_workshop from src/Database/schema.sql and its user workshop (the program's GetDBUser), and
# writes those credentials into Automation.ini beside the built program when none are there.
# Running it again changes nothing. "scripts/db.sh --fresh" drops the database and loads the
# schema again (user and Automation.ini are kept). Mapping cloudhost.example to this machine is
# the setup's job, not this script's.
set -euo pipefail
cd "$(dirname "$0")/.."
SUDO=""; [ "$(id -u)" -eq 0 ] || SUDO=sudo

NAME=${DB_NAME:-workshop}   # DB_NAME gives another database (e.g. one per checkout)
DB=adb_$NAME
TITLE=Workshop
SCHEMA=src/Database/schema.sql
INI=src/bin/Debug/net48/Automation.ini
CNF=/etc/mysql/mariadb.conf.d/90-automation.cnf

fresh=0
case "${1:-}" in
  "") ;;
  --fresh) fresh=1 ;;
  *) echo "usage: $0 [--fresh]" >&2; exit 2 ;;
esac

sql() { $SUDO mysql -u root "$@"; }   # root over the local socket
running() { $SUDO mysqladmin -u root ping >/dev/null 2>&1; }
start() {
  if ! $SUDO service mariadb start >/dev/null 2>&1; then
    $SUDO install -d -o mysql -g mysql /run/mysqld
    $SUDO mysqld_safe >/dev/null 2>&1 &
  fi
  for _ in $(seq 60); do running && return 0; sleep 1; done
  echo "db.sh: MariaDB did not start" >&2; exit 1
}

# The code writes table names in mixed case (Parts and parts, MyAC_Comms and myac_comms) and
# expects MySQL's lenient writes (e.g. '' into a number column gives 0).
want=$'[mysqld]\nlower_case_table_names = 1\nsql_mode = NO_ENGINE_SUBSTITUTION'
if [ "$(cat "$CNF" 2>/dev/null)" != "$want" ]; then
  printf '%s\n' "$want" | $SUDO tee "$CNF" >/dev/null
fi
running || start
if [ "$(sql -N -e 'SELECT @@lower_case_table_names')" != 1 ]; then
  $SUDO mysqladmin -u root shutdown
  start
  fresh=1   # tables made under the old setting can no longer be found by name
fi

if [ "$fresh" = 1 ]; then
  sql -e "DROP DATABASE IF EXISTS \`$DB\`"
fi
if [ -z "$(sql -N -e "SELECT SCHEMA_NAME FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = '$DB'")" ]; then
  sql -e "CREATE DATABASE \`$DB\` CHARACTER SET utf8mb4"
  if ! sql "$DB" < "$SCHEMA"; then
    sql -e "DROP DATABASE \`$DB\`"
    echo "db.sh: $SCHEMA did not load" >&2; exit 1
  fi
  echo "db.sh: database $DB made from $SCHEMA"
fi

# [Credentials] as MySQLLoadCredentials reads them; all three must be set.
ini_get() {
  [ -f "$INI" ] || return 0
  tr -d '\r' < "$INI" | awk -v k="$1" '
    /^\[/ { sec = ($0 == "[Credentials]"); next }
    sec { i = index($0, "="); if (i && substr($0, 1, i - 1) == k) { print substr($0, i + 1); exit } }'
}
title=$(ini_get DBTitle); name=$(ini_get DBName); pass=$(ini_get DBPass)
write_ini=0
if [ -n "$title" ] && [ -n "$name" ] && [ -n "$pass" ]; then
  if [ "$name" != "$DB" ]; then
    echo "db.sh: $INI names database $name; left as it is"
    pass=""
  fi
else
  pass=$(tr -dc 'A-Za-z0-9' < /dev/urandom | head -c 20 || true)
  write_ini=1
fi

# The program connects over TCP to cloudhost.example (127.0.0.1 here), as user <name> with the
# saved password. It makes temporary tables and resets AUTO_INCREMENT, which ALL on its own
# database covers.
if [ -n "$pass" ]; then
  q=${pass//\\/\\\\}; q=${q//\'/\'\'}
  for host in localhost 127.0.0.1; do
    sql -e "CREATE USER IF NOT EXISTS '$NAME'@'$host' IDENTIFIED BY '$q'; ALTER USER '$NAME'@'$host' IDENTIFIED BY '$q'; GRANT ALL PRIVILEGES ON \`$DB\`.* TO '$NAME'@'$host'"
  done
fi

if [ "$write_ini" = 1 ]; then
  mkdir -p "$(dirname "$INI")"
  touch "$INI"
  tr -d '\r' < "$INI" | awk -v t="$TITLE" -v n="$DB" -v p="$pass" '
    function creds() { print "DBTitle=" t; print "DBName=" n; print "DBPass=" p; done = 1 }
    /^\[/ { sec = ($0 == "[Credentials]"); print; if (sec) creds(); next }
    sec && /^(DBTitle|DBName|DBPass)=/ { next }
    { print }
    END { if (!done) { print "[Credentials]"; creds() } }' > "$INI.new"
  mv "$INI.new" "$INI"
  echo "db.sh: credentials for $DB written to $INI"
fi

# The site's mail settings point at the SMTP stand-in of scripts/server.sh when none are set.
if [ -f "$INI" ] && ! grep -q '^\[Config\]' "$INI"; then
  printf '[Config]\nMailServer=relay.example\nSMTPPort=587\nSMTPUser=%s\nSMTPPass=%s\n' "$NAME" "$NAME" >> "$INI"
  echo "db.sh: mail settings for the SMTP stand-in written to $INI"
fi

# The invoice's item columns (File > Printer settings) are shown when none are chosen.
if [ -f "$INI" ] && ! grep -q '^\[Print\]' "$INI"; then
  printf '[Print]\nCol_Qty=1\nCol_Desc=1\nCol_UnitPrice=1\nCol_TotalEx=1\nCol_Tax=1\nCol_TotalInc=1\n' >> "$INI"
  echo "db.sh: the invoice's item columns written to $INI"
fi
