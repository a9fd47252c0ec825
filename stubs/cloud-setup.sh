#!/bin/bash
# Stand-ins for the vendor's cloud and its FTP, on loopback only (run as root; safe to run again):
# /etc/hosts names from src/*.vb, a local CA that Mono trusts, the cloud stand-in (stubs/Cloud) on
# 127.0.0.1:443 and :80, and Debian's pyftpdlib on 127.0.0.1:21 with the Seguranca_ftp row's account.
# Usage: bash stubs/cloud-setup.sh [start|stop]
# Env: STANDINS_DIR (state, default /var/lib/update-standins), CLOUD_FILES_DIR, FTP_DIR, CLOUD_DB.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
repo=$(dirname "$here")
state=${STANDINS_DIR:-/var/lib/update-standins}
files=${CLOUD_FILES_DIR:-$state/cloud-files}
ftp=${FTP_DIR:-$state/ftp}
db=${CLOUD_DB:-$state/cloud.db}
pki=$state/pki
pfx_pass=standin
ftp_user=FTP_USERNAME
ftp_pass=FTP_PASSWORD

stop_one() {
  local f=$state/$1.pid
  if [ -f "$f" ]; then kill "$(cat "$f")" 2>/dev/null || true; rm -f "$f"; fi
}
wait_port() {
  for _ in $(seq 1 150); do
    (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null && return 0
    sleep 0.2
  done
  echo "port $1 does not answer; see $2" >&2; tail -n 20 "$2" >&2; exit 1
}

stop_one cloud; stop_one ftp
if [ "${1:-start}" = stop ]; then echo "stand-ins stopped"; exit 0; fi
mkdir -p "$state" "$files" "$ftp" "$pki"

# (a) every host name of an http://, https:// or ftp:// address in src/*.vb, except raw IP addresses
names=$(grep -ohE '(https?|ftp)://[^/"'"'"' <>]+' "$repo"/src/*.vb | sed -E 's#^[a-zA-Z]+://##; s#^.*@##; s#:[0-9]+$##' \
  | tr 'A-Z' 'a-z' | grep -vE '^[0-9.]+$' | sort -u | tr '\n' ' ' | sed 's/ $//')
# this machine's own name too, first, so that the terminal reaches the server named in the cloud on loopback
{ echo "127.0.0.1 $names $(hostname) # update-standins"; grep -v '# update-standins$' /etc/hosts || true; } > "$state/hosts.new"
cat "$state/hosts.new" > /etc/hosts; rm -f "$state/hosts.new"

# (b) local CA (made once) and a server certificate for those names (made again when the names change)
if [ ! -f "$pki/ca.crt" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -keyout "$pki/ca.key" -out "$pki/ca.crt" \
    -subj "/CN=Update stand-ins local CA" -addext "basicConstraints=critical,CA:TRUE" \
    -addext "keyUsage=critical,keyCertSign,cRLSign" 2>/dev/null
fi
if ! cmp -s "$pki/ca.crt" /usr/local/share/ca-certificates/update-standins-ca.crt; then
  cp "$pki/ca.crt" /usr/local/share/ca-certificates/update-standins-ca.crt
  update-ca-certificates >/dev/null 2>&1
  cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null
fi
san="DNS:localhost,IP:127.0.0.1"
for n in $names; do san="$san,DNS:$n"; done
if [ ! -f "$pki/server.pfx" ] || [ "$(cat "$pki/san" 2>/dev/null)" != "$san" ]; then
  printf 'subjectAltName=%s\nbasicConstraints=CA:FALSE\nkeyUsage=digitalSignature,keyEncipherment\nextendedKeyUsage=serverAuth\n' "$san" > "$pki/ext"
  openssl req -newkey rsa:2048 -nodes -keyout "$pki/server.key" -out "$pki/server.csr" -subj "/CN=localhost" 2>/dev/null
  openssl x509 -req -in "$pki/server.csr" -CA "$pki/ca.crt" -CAkey "$pki/ca.key" -CAcreateserial -days 825 \
    -extfile "$pki/ext" -out "$pki/server.crt" 2>/dev/null
  # 3DES and SHA1 MAC: a PKCS#12 that Mono can read
  openssl pkcs12 -export -inkey "$pki/server.key" -in "$pki/server.crt" -out "$pki/server.pfx" -passout "pass:$pfx_pass" \
    -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
  echo "$san" > "$pki/san"
fi

# (c) the cloud stand-in
dotnet build "$here/Cloud/Cloud.vbproj" -c Release -o "$state/cloud-bin" --nologo -v q >"$state/cloud-build.log" 2>&1 \
  || { cat "$state/cloud-build.log" >&2; exit 1; }
nohup mono "$state/cloud-bin/Cloud.exe" "$db" "$files" "$pki/server.pfx" "$pfx_pass" >"$state/cloud.log" 2>&1 &
echo $! > "$state/cloud.pid"
wait_port 443 "$state/cloud.log"; wait_port 80 "$state/cloud.log"

# (d) FTP, with Debian's python3 (not one first on PATH)
if ! /usr/bin/python3 -c 'import pyftpdlib' 2>/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq python3-pyftpdlib >/dev/null
fi
nohup /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -d "$ftp" -u "$ftp_user" -P "$ftp_pass" >"$state/ftp.log" 2>&1 &
echo $! > "$state/ftp.pid"
wait_port 21 "$state/ftp.log"

echo "STANDINS_DIR=$state"
echo "CLOUD_FILES_DIR=$files"
echo "FTP_DIR=$ftp"
echo "CLOUD_DB=$db"
echo "CLOUD_LOG=$state/cloud.log"
