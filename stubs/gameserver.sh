#!/usr/bin/env bash
# Stand-in for the game's web server: Debian's nginx serves /tmp/gameserver/www over HTTPS on
# 127.0.0.1:443 as gameserver.example, with a self-signed certificate that Mono is told to trust.
# SERVER_VERSION sets the launcher version it serves (2.0.0 when unset).
set -e
dir=/tmp/gameserver
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$dir/www/launcher" "$dir/www/dl/game"
if [ ! -f "$dir/cert.pem" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 365 -subj /CN=gameserver.example \
    -addext subjectAltName=DNS:gameserver.example -keyout "$dir/key.pem" -out "$dir/cert.pem" 2>/dev/null
fi
cert-sync --user "$dir/cert.pem" >/dev/null
grep -q ' gameserver.example' /etc/hosts || echo '127.0.0.1 gameserver.example' >> /etc/hosts
echo "${SERVER_VERSION:-2.0.0}" > "$dir/www/launcher/version.txt"
rm -f "$dir/www/dl/game/wotlk.zip"
(cd "$here" && zip -qr "$dir/www/dl/game/wotlk.zip" wotlk)
cat > "$dir/nginx.conf" <<CONF
pid $dir/nginx.pid;
error_log $dir/error.log;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:443 ssl;
    server_name gameserver.example;
    ssl_certificate $dir/cert.pem;
    ssl_certificate_key $dir/key.pem;
    root $dir/www;
  }
}
CONF
# Start one here; the pid file may name an nginx of another machine or network namespace. Reload
# only when this one's port is already held (an earlier start here).
nginx -c "$dir/nginx.conf" 2>/dev/null || nginx -c "$dir/nginx.conf" -s reload
