#!/usr/bin/env bash
# Builds the site and serves src/ on 127.0.0.1:$PORT (default 8080): Debian's mono-fastcgi-server4
# runs the page on the next port and Debian's nginx-light passes requests to it, in place of IIS.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
dotnet build src/App.vbproj
run=$(mktemp -d)
sed -e "s|@PORT@|$PORT|" -e "s|@FASTCGI_PORT@|$((PORT + 1))|" -e "s|@SITE@|$PWD/src|" nginx.conf > "$run/nginx.conf"
trap 'exit 0' INT TERM
trap 'kill $fastcgi $nginx 2>/dev/null; rm -rf "$run"' EXIT
fastcgi-mono-server4 /applications=/:"$PWD/src/" /socket=tcp:127.0.0.1:$((PORT + 1)) &
fastcgi=$!
nginx -p "$run" -c "$run/nginx.conf" -e stderr &
nginx=$!
echo "Serving http://127.0.0.1:$PORT/PAssessment/PatientConformation.aspx"
wait
