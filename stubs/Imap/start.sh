#!/bin/bash
# Stands in for the platform's SMS reception server (hosts.md 3): Debian's dovecot-imapd on
# 127.0.0.1:993 with SSL, for getsms.example (mapped to 127.0.0.1 in /etc/hosts), with a local CA
# that Mono trusts, one passwd-file user equal to the gateway stand-in's demo account
# (stubs/Gateway/Estado.vb) and its Maildir. Run as root. Dovecot runs with its own config file.
#   start.sh                                        configure and start the server (if not running)
#   start.sh sms <from-number> <text> [<virtual>]   drop one received SMS into the mailbox
# A received SMS is a mail: Subject = the text, From = <number>@getsms.example, To display name =
# the virtual number. Env: IMAP_DATA (state folder, default /var/lib/melbeto-imap).
set -e
STATE=${IMAP_DATA:-/var/lib/melbeto-imap}
USUARIO=demo
CLAVE=demo2468
MAILDIR=$STATE/mail/$USUARIO/Maildir

if [ "$1" = sms ]; then
  [ $# -ge 3 ] || { echo "usage: $0 sms <from-number> <text> [<virtual-number>]" >&2; exit 2; }
  f=$(date +%s).M$$P$RANDOM.getsms
  cat > "$MAILDIR/tmp/$f" <<EOF
Date: $(LC_ALL=C date -R)
From: $2@getsms.example
To: "${4:-0034910000000}" <$USUARIO@getsms.example>
Subject: =?UTF-8?B?$(printf %s "$3" | base64 -w0)?=
Message-ID: <$f@getsms.example>
MIME-Version: 1.0
Content-Type: text/plain; charset=UTF-8
Content-Transfer-Encoding: 8bit

$3
EOF
  chown mail:mail "$MAILDIR/tmp/$f"
  mv "$MAILDIR/tmp/$f" "$MAILDIR/new/$f"
  echo "SMS from $2 dropped into $MAILDIR/new/$f"
  exit 0
fi

command -v dovecot >/dev/null && [ -x /usr/lib/dovecot/imap ] || apt-get install -y dovecot-imapd
command -v openssl >/dev/null && command -v cert-sync >/dev/null || apt-get install -y openssl ca-certificates ca-certificates-mono
mkdir -p "$STATE/tls" "$STATE/run" "$MAILDIR"/{cur,new,tmp}
chown -R mail:mail "$STATE/mail"

# Local CA and the server certificate for getsms.example; the CA goes into the system and Mono stores.
TLS=$STATE/tls
if [ ! -f "$TLS/server.crt" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Melbeto IMAP stand-in CA" \
    -keyout "$TLS/ca.key" -out "$TLS/ca.crt" 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=getsms.example" -keyout "$TLS/server.key" -out "$TLS/server.csr" 2>/dev/null
  printf 'subjectAltName=DNS:getsms.example\nextendedKeyUsage=serverAuth\n' > "$TLS/ext.cnf"
  openssl x509 -req -in "$TLS/server.csr" -CA "$TLS/ca.crt" -CAkey "$TLS/ca.key" -CAcreateserial \
    -days 3650 -extfile "$TLS/ext.cnf" -out "$TLS/server.crt" 2>/dev/null
fi
cp "$TLS/ca.crt" /usr/local/share/ca-certificates/melbeto-imap-ca.crt
update-ca-certificates >/dev/null 2>&1
cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null

# getsms.example to 127.0.0.1 (one tagged line, replaced on each run; /etc/hosts written in place).
{ grep -v '# imap stand-in$' /etc/hosts; echo "127.0.0.1 getsms.example # imap stand-in"; } > "$STATE/hosts"
cat "$STATE/hosts" > /etc/hosts

echo "$USUARIO:{PLAIN}$CLAVE" > "$STATE/users"
cat > "$STATE/dovecot.conf" <<EOF
base_dir = $STATE/run
log_path = $STATE/dovecot.log
protocols = imap
listen = 127.0.0.1
ssl = required
ssl_cert = <$TLS/server.crt
ssl_key = <$TLS/server.key
ssl_dh = </usr/share/dovecot/dh.pem
auth_mechanisms = plain
passdb {
  driver = passwd-file
  args = $STATE/users
}
userdb {
  driver = static
  args = uid=mail gid=mail home=$STATE/mail/%u
}
first_valid_uid = 8
first_valid_gid = 8
mail_location = maildir:~/Maildir
service imap-login {
  inet_listener imap {
    port = 0
  }
  inet_listener imaps {
    port = 993
    ssl = yes
  }
}
EOF

# A dovecot started by the package with its system config would hold port 993.
[ -f /run/dovecot/master.pid ] && dovecot -c /etc/dovecot/dovecot.conf stop 2>/dev/null || true
# Started once; a running one keeps its sessions (a reload would drop them).
if ! { [ -f "$STATE/run/master.pid" ] && kill -0 "$(cat "$STATE/run/master.pid")" 2>/dev/null; }; then
  dovecot -c "$STATE/dovecot.conf"
fi
for i in $(seq 50); do
  (exec 3<>/dev/tcp/127.0.0.1/993) 2>/dev/null && break
  sleep 0.2
done
echo "IMAP stand-in on getsms.example:993 (SSL), user $USUARIO, Maildir $MAILDIR, log $STATE/dovecot.log"
