#!/usr/bin/env bash
# The stand-in servers (stubs/Server) under the code's own host names. Sets up, each time only what is
# missing or out of date: a local CA and a server certificate naming every host name (made here, never
# committed), trusted by the system and by Mono (cert-sync) and registered for Mono's HttpListener on 443
# (httpcfg); an /etc/hosts block mapping the host names to 127.0.0.1; a MariaDB account for the database
# list. Then starts or stops the stand-in in the background (HTTPS on 443, HTTP on 80, SMTP on 587).
# Builds nothing (scripts/build.sh builds it).
#
#   scripts/server.sh [setup|start|stop|restart|status]   (no argument: setup, then start once it is built)
#
# Everything the stand-ins keep lives under $STUB_DATA (default /var/lib/automation-stubs), one subfolder
# per service (mail/, sms/, stp/, ...); certs/ holds the keys, server.log the stand-in's log.
set -euo pipefail
cd "$(dirname "$0")/.."
[ "$(id -u)" -eq 0 ] || exec sudo -H STUB_DATA="${STUB_DATA:-}" bash "$0" "$@"

DATA=${STUB_DATA:-/var/lib/automation-stubs}
CERTS=$DATA/certs
EXE=stubs/Server/bin/Debug/net48/StubServer.exe
PIDFILE=$DATA/server.pid
LOG=$DATA/server.log
MARK="automation stand-in servers (server.sh)"
# Host names that the code names without .example, and the EzyParts server that INI [EzyParts] EzyServer
# may name (http://ezyparts.example; localhost serves it too).
EXTRA_HOSTS="api.addressify.com.au au.vehiclevisuals.com ezyparts.example"
# The program whose version the update check names as released.
PROGRAM=$PWD/src/bin/Debug/net48/Automation.exe

# role=host for the services whose host a routine names in its own code (taken from there):
# the remote-support download of DoQuickSupport and the parts updates of InvUtilForm.DownloadClick.
role_hosts() {
  local h
  h=$(grep -rhoE '"https://[^/"]+/client/" & qsFileZip' --include='*.vb' src | sed -E 's#"https://([^/"]+)/.*#\1#' | head -1)
  [ -z "$h" ] || echo "quick-support=$h"
  h=$(grep -rhoE '"https://[^/"]+/client/partsupdates\.php"' --include='*.vb' src | sed -E 's#"https://([^/"]+)/.*#\1#' | head -1)
  [ -z "$h" ] || echo "parts-updates=$h"
}

# Every host name the code names under .example (URLs, the MySQL host, the mail relay), EXTRA_HOSTS and
# the role hosts.
hosts() {
  { grep -rhoiE '[a-z0-9-]+(\.[a-z0-9-]+)*\.example\b' --include='*.vb' src; printf '%s\n' $EXTRA_HOSTS
    role_hosts | cut -d= -f2; } | tr 'A-Z' 'a-z' | sort -u
}

setup_certs() {
  mkdir -p "$CERTS"; chmod 700 "$CERTS"
  local names; names="$(hosts | tr '\n' ' ')localhost"
  cd "$CERTS"
  if [ ! -s ca.key ] || [ ! -s ca.crt ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -sha256 -days 3650 -keyout ca.key -out ca.crt \
      -subj "/CN=Local stand-in servers CA" \
      -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign" 2>/dev/null
    rm -f server.crt
  fi
  if [ "$(cat names.txt 2>/dev/null)" != "$names" ] || [ ! -s server.pfx ] ||
     ! openssl verify -CAfile ca.crt server.crt >/dev/null 2>&1; then
    { printf 'basicConstraints=CA:FALSE\nkeyUsage=critical,digitalSignature,keyEncipherment\n'
      printf 'extendedKeyUsage=serverAuth\nsubjectAltName='
      printf 'DNS:%s\n' $names | paste -sd, -; } > server.ext
    openssl req -newkey rsa:2048 -nodes -keyout server.key -out server.csr -subj "/CN=${names%% *}" 2>/dev/null
    openssl x509 -req -in server.csr -CA ca.crt -CAkey ca.key -CAcreateserial -days 825 -sha256 \
      -extfile server.ext -out server.crt 2>/dev/null
    openssl rsa -in server.key -outform PVK -pvk-none -out server.pvk 2>/dev/null
    openssl x509 -in server.crt -outform DER -out server.cer
    openssl pkcs12 -export -in server.crt -inkey server.key -out server.pfx -passout pass: \
      -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1
    echo "$names" > names.txt
    echo "server.sh: certificate made for: $names"
  fi
  cd - >/dev/null
  # Trusted by curl and the system (/etc/ssl/certs) and by Mono (its own store, filled by cert-sync).
  local trusted=/usr/local/share/ca-certificates/automation-stand-in-ca.crt
  if ! cmp -s "$CERTS/ca.crt" "$trusted"; then
    cp "$CERTS/ca.crt" "$trusted"
    update-ca-certificates >/dev/null 2>&1
    cert-sync --quiet /etc/ssl/certs/ca-certificates.crt
  fi
  # Mono's HttpListener takes the certificate for port 443 from ~/.config/.mono/httplistener/.
  if ! cmp -s "$CERTS/server.cer" "$HOME/.config/.mono/httplistener/443.cer"; then
    httpcfg -del -port 443 >/dev/null 2>&1 || true
    httpcfg -add -port 443 -cert "$CERTS/server.cer" -pvk "$CERTS/server.pvk" >/dev/null
  fi
}

setup_hosts() {
  local block current new
  block="# BEGIN $MARK"$'\n'"$(hosts | sed 's/^/127.0.0.1 /')"$'\n'"# END $MARK"
  current=$(sed "/^# BEGIN $MARK/,/^# END $MARK/d" /etc/hosts)
  new="$current"$'\n'"$block"
  # Written in place: /etc/hosts may be a mount point that cannot be replaced.
  [ "$(cat /etc/hosts)" = "$new" ] || printf '%s\n' "$new" > /etc/hosts
}

# A MariaDB account that may list the databases and read the adb_ ones (for dblist.php).
setup_db() {
  mysqladmin ping >/dev/null 2>&1 || service mariadb start >/dev/null
  local conn=$DATA/dblist/connection.txt pw
  mkdir -p "$DATA/dblist"
  if [ -s "$conn" ]; then
    pw=$(sed -n 's/.*Pwd=\([^;]*\);.*/\1/p' "$conn")
    mysql -h 127.0.0.1 -u automation_stubs -p"$pw" -e 'SELECT 1' >/dev/null 2>&1 && return
  fi
  pw=$(openssl rand -hex 16)
  for h in localhost 127.0.0.1; do
    mysql -e "CREATE USER IF NOT EXISTS 'automation_stubs'@'$h' IDENTIFIED BY '$pw';
              ALTER USER 'automation_stubs'@'$h' IDENTIFIED BY '$pw';
              GRANT SHOW DATABASES ON *.* TO 'automation_stubs'@'$h';
              GRANT SELECT ON \`adb\\_%\`.* TO 'automation_stubs'@'$h';"
  done
  ( umask 077; echo "Server=127.0.0.1;Port=3306;Uid=automation_stubs;Pwd=$pw;SslMode=None" > "$conn" )
}

setup() {
  mkdir -p "$DATA"
  setup_certs
  setup_hosts
  setup_db
}

running() {
  [ -s "$PIDFILE" ] && kill -0 "$(cat "$PIDFILE")" 2>/dev/null &&
    grep -q StubServer.exe "/proc/$(cat "$PIDFILE")/cmdline" 2>/dev/null
}

start() {
  if running; then echo "server.sh: stand-in server running (pid $(cat "$PIDFILE"))"; return; fi
  if [ ! -f "$EXE" ]; then
    echo "server.sh: $EXE is not built yet; after scripts/build.sh run: bash scripts/server.sh start"
    return 1
  fi
  local args=()
  for r in $(role_hosts); do args+=(--host "$r"); done
  nohup mono "$EXE" --data "$DATA" --pfx "$CERTS/server.pfx" --program "$PROGRAM" "${args[@]}" >>"$LOG" 2>&1 &
  echo $! > "$PIDFILE"
  for _ in $(seq 100); do
    if (exec 3<>/dev/tcp/127.0.0.1/443) 2>/dev/null && (exec 3<>/dev/tcp/127.0.0.1/587) 2>/dev/null &&
       (exec 3<>/dev/tcp/127.0.0.1/80) 2>/dev/null; then
      echo "server.sh: stand-in server started (pid $(cat "$PIDFILE")), data in $DATA"; return
    fi
    running || break
    sleep 0.2
  done
  echo "server.sh: stand-in server did not start; see $LOG"; tail -5 "$LOG"; return 1
}

stop() {
  if running; then
    kill "$(cat "$PIDFILE")"
    for _ in $(seq 50); do running || break; sleep 0.1; done
    echo "server.sh: stand-in server stopped"
  fi
  rm -f "$PIDFILE"
}

case "${1:-}" in
  setup) setup ;;
  start) setup; start ;;
  stop) stop ;;
  restart) setup; stop; start ;;
  status) if running; then echo "running (pid $(cat "$PIDFILE"))"; else echo "stopped"; exit 1; fi ;;
  "") setup; if [ -f "$EXE" ]; then start; else echo "server.sh: set up; start it after the build: bash scripts/server.sh start"; fi ;;
  *) echo "usage: $0 [setup|start|stop|restart|status]" >&2; exit 2 ;;
esac
