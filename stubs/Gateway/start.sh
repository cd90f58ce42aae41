#!/bin/bash
# Starts the SMS gateway platform stand-in (run as root): the Gateway server on 127.0.0.1:8080,
# TLS on 127.0.0.1:443 and plain HTTP on 127.0.0.1:80 (socat) for the literal host names the
# program uses (hosts.md 1.2), mapped to 127.0.0.1 in /etc/hosts, with a local CA that Mono trusts.
# Env: GATEWAY_PORT (8080), GATEWAY_DATA (data file, default ~/.local/share/Melbeto/gateway/gateway.xml).
set -e
DIR=$(cd "$(dirname "$0")" && pwd)
PORT=${GATEWAY_PORT:-8080}
STATE=$HOME/.local/share/Melbeto/gateway
DATA=${GATEWAY_DATA:-$STATE/gateway.xml}
TLS=$STATE/tls
NAMES="www.smsplatform.example www.smsgateway.example platform.example www.sms-gateway.example sms-gateway.example plataforma.example dms.example"
EXE=$DIR/bin/Debug/net48/Gateway.exe
mkdir -p "$STATE" "$TLS"

command -v socat >/dev/null && command -v openssl >/dev/null || apt-get install -y socat openssl ca-certificates
[ -f "$EXE" ] || dotnet build "$DIR/Gateway.vbproj" -v q

# Local CA and a server certificate for every name.
if [ ! -f "$TLS/server.pem" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Melbeto gateway stand-in CA" \
    -keyout "$TLS/ca.key" -out "$TLS/ca.crt" 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=www.smsplatform.example" \
    -keyout "$TLS/server.key" -out "$TLS/server.csr" 2>/dev/null
  printf 'subjectAltName=%s\nextendedKeyUsage=serverAuth\n' "$(echo $NAMES | sed 's/\([^ ]*\)/DNS:\1/g; s/ /,/g')" > "$TLS/ext.cnf"
  openssl x509 -req -in "$TLS/server.csr" -CA "$TLS/ca.crt" -CAkey "$TLS/ca.key" -CAcreateserial \
    -days 3650 -extfile "$TLS/ext.cnf" -out "$TLS/server.crt" 2>/dev/null
  cat "$TLS/server.crt" "$TLS/server.key" > "$TLS/server.pem"
fi
cp "$TLS/ca.crt" /usr/local/share/ca-certificates/melbeto-gateway-ca.crt
update-ca-certificates >/dev/null 2>&1
cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null

# Names to 127.0.0.1 (one tagged line, replaced on each run; written in place, /etc/hosts may be a mount).
{ grep -v '# gateway stand-in$' /etc/hosts; echo "127.0.0.1 $NAMES # gateway stand-in"; } > "$STATE/hosts"
cat "$STATE/hosts" > /etc/hosts

# Start what is not running yet (pid files in $STATE).
arranca() { # name command...
  local n=$1; shift
  if [ -f "$STATE/$n.pid" ] && kill -0 "$(cat "$STATE/$n.pid")" 2>/dev/null; then return; fi
  nohup "$@" >"$STATE/$n.log" 2>&1 &
  echo $! >"$STATE/$n.pid"
}
arranca gateway mono "$EXE" --puerto "$PORT" --datos "$DATA" $NAMES
arranca tls socat "openssl-listen:443,bind=127.0.0.1,fork,reuseaddr,verify=0,cert=$TLS/server.pem" "tcp:127.0.0.1:$PORT"
arranca http socat "tcp-listen:80,bind=127.0.0.1,fork,reuseaddr" "tcp:127.0.0.1:$PORT"
for i in $(seq 50); do
  curl -s -o /dev/null "http://127.0.0.1:$PORT/publi/publi.xml" && break
  sleep 0.2
done
echo "gateway stand-in on 127.0.0.1:$PORT (+443 TLS, +80), data $DATA, logs and pids in $STATE"
