#!/bin/bash
# Stand-in for the download centre: serves stubs/obj/download-centre/www over HTTPS on
# 127.0.0.1:443 as downloads.example, with Content-Length and Last-Modified. Points the name at
# this machine in /etc/hosts, makes a self-signed certificate once and has the system and Mono
# trust it, builds the served files when missing (build.sh), and starts the server in the
# background unless it already runs. Needs root.
set -e
HERE="$(cd "$(dirname "$0")" && pwd)"
OUT="$HERE/../obj/download-centre"
NAME=downloads.example
[ -e "$OUT/www/MIBEDEX/DL/MIBEDEX_Update.zip" ] || "$HERE/build.sh"
grep -q " $NAME\$" /etc/hosts || echo "127.0.0.1 $NAME" >> /etc/hosts
KEY=/etc/ssl/private/$NAME.key
if [ ! -e /usr/local/share/ca-certificates/$NAME.crt ] || [ ! -e $KEY ]; then
  mkdir -p /etc/ssl/private
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=$NAME" -addext "subjectAltName=DNS:$NAME" \
    -keyout $KEY -out /usr/local/share/ca-certificates/$NAME.crt 2>/dev/null
  update-ca-certificates --fresh >/dev/null 2>&1
fi
if ! (exec 3<>/dev/tcp/127.0.0.1/443) 2>/dev/null; then
  nohup python3 - "$OUT/www" "/usr/local/share/ca-certificates/$NAME.crt" $KEY >"$OUT/server.log" 2>&1 <<'PY' &
import functools, http.server, ssl, sys
root, cert, key = sys.argv[1:4]
server = http.server.ThreadingHTTPServer(("127.0.0.1", 443), functools.partial(http.server.SimpleHTTPRequestHandler, directory=root))
context = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
context.load_cert_chain(cert, key)
server.socket = context.wrap_socket(server.socket, server_side=True)
server.serve_forever()
PY
  sleep 1
fi
