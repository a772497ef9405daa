#!/usr/bin/env bash
# Builds the web site and serves 001_sollera/src on 127.0.0.1:8080:
# fastcgi-mono-server4 on 127.0.0.1:9000 behind nginx, with the mail server stand-in
# (stubs/mailserver: POP3 on 110, SMTP on 25) writing mail to /tmp/sollera/mail.
# Run it again to restart; "start.sh stop" stops it.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
run=/tmp/sollera
mkdir -p $run
for p in $run/*.pid; do [ -f "$p" ] && { kill "$(cat "$p")" 2>/dev/null || true; rm -f "$p"; }; done
[ "${1:-}" = stop ] && exit 0
dotnet build -v q "$here/src/sollera.vbproj" >/dev/null
dotnet build -v q -o $run/mailserver "$here/../stubs/mailserver/mailserver.vbproj" >/dev/null
mono $run/mailserver/mailserver.exe $run/mail > $run/mailserver.log 2>&1 &
echo $! > $run/mailserver.pid
cat > $run/nginx.conf <<CONF
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
  include /etc/nginx/mime.types;
  access_log off;
  server {
    listen 127.0.0.1:8080;
    root $here/src;
    index index.htm;
    charset utf-8;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:9000;
    }
  }
}
CONF
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$here/src" /socket=tcp:127.0.0.1:9000 > $run/fastcgi.log 2>&1 &
echo $! > $run/fastcgi.pid
nginx -c $run/nginx.conf
for i in $(seq 1 60); do curl -sf -o /dev/null 127.0.0.1:8080/index.htm && break; sleep 1; done
echo "http://127.0.0.1:8080/"
