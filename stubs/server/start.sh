#!/bin/bash
# Starts the stand-in of the suite's web and FTP server (server.py) on 127.0.0.1: HTTP 80, HTTPS 443, FTP 21,
# in the foreground (end it with Ctrl+C, or run it with & in the background). Set-up first, idempotent (run as root):
#  - hosts entries that point the fixed hosts the programs name (FTP roots, update and registration sites, the
#    www.google.com connectivity probe) at this machine;
#  - the settings files (settings/*.inc, *.enc: the default server) in CommonApplicationData (/usr/share under
#    Mono), where the programs read them; no config.inc, a user's own-server configuration;
#  - a local certificate authority, trusted by the system and Mono's store, for the https hosts and FTP's TLS.
# Data: $SUITE_SERVER_DATA (default stubs/server/data): server.db, outbox.txt (mail), files/ (HTTP and FTP root).
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
DATA=${SUITE_SERVER_DATA:-$HERE/data}
export SUITE_SERVER_DATA=$DATA
mkdir -p "$DATA/files/Laasdemo" "$DATA/tls"
PY=/usr/bin/python3   # Debian's python3, which has python3-pyftpdlib

HOSTS="ellerix.example exam-files.example ftp.example updates.vendor.example updates.example
 www.registration.example www.productregistration.example www.regservice.example www.recovery.example
 www.examportal.example demo.examvendor.example www.google.com www.dalnofen.com www.tornevan.com"
for h in $HOSTS; do
  grep -Eq "^127\.0\.0\.1[[:space:]]+$h([[:space:]]|\$)" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts \
    || echo "start.sh: cannot add $h to /etc/hosts (run as root)" >&2
done

SUITE=/usr/share/BravavioEnterprise   # the one data folder every program reads
mkdir -p "$SUITE" && cp "$HERE"/settings/*.inc "$HERE"/settings/*.enc "$SUITE/" \
  || echo "start.sh: cannot write $SUITE (run as root)" >&2

HTTP=${SUITE_HTTP_PORT:-80}
if [ "$("$PY" -c "import urllib.request as u; print(u.urlopen('http://127.0.0.1:$HTTP/Laasdemo/desktop_login.php', b'&op=14', 3).read().decode())" 2>/dev/null)" = "1" ]; then
  echo "server stand-in already running on 127.0.0.1:$HTTP"; exit 0
fi

set +e   # https and FTP's TLS are optional: without openssl the programs' https hosts stay unanswered
T=$DATA/tls
if [ ! -s "$T/server.pem" ] && command -v openssl >/dev/null; then
  openssl req -x509 -newkey rsa:2048 -nodes -keyout "$T/ca.key" -out "$T/ca.pem" -days 3650 \
    -subj "/CN=Suite server stand-in CA" -addext "basicConstraints=critical,CA:TRUE" \
    -addext "keyUsage=critical,keyCertSign,cRLSign" >/dev/null 2>&1
  openssl req -newkey rsa:2048 -nodes -keyout "$T/server.key" -out "$T/server.csr" -subj "/CN=suite-standin" >/dev/null 2>&1
  # Mono matches an address only against the DNS names, so 127.0.0.1 (gserverurl's host) is one too.
  { printf 'subjectAltName=IP:127.0.0.1,DNS:127.0.0.1,DNS:localhost'; for h in $HOSTS; do printf ',DNS:%s' "$h"; done
    printf '\nbasicConstraints=CA:FALSE\nextendedKeyUsage=serverAuth\n'; } > "$T/ext.cnf"
  openssl x509 -req -in "$T/server.csr" -CA "$T/ca.pem" -CAkey "$T/ca.key" -CAcreateserial -out "$T/server.pem" \
    -days 3650 -extfile "$T/ext.cnf" >/dev/null 2>&1
fi
if [ -s "$T/ca.pem" ] && ! cmp -s "$T/ca.pem" /usr/local/share/ca-certificates/suite-server-standin.crt; then
  cp "$T/ca.pem" /usr/local/share/ca-certificates/suite-server-standin.crt
  update-ca-certificates >/dev/null 2>&1 || true
  command -v cert-sync >/dev/null && cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || true
fi

exec "$PY" "$HERE/server.py" serve --http "$HTTP" --https "${SUITE_HTTPS_PORT:-443}" \
  --ftp "${SUITE_FTP_PORT:-21}" --tls "$T"
