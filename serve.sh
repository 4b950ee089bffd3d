#!/bin/bash
# Builds the site and serves it on http://localhost:8088/Report_Cashout.aspx; logs go to /tmp.
set -e
cd "$(dirname "$0")"
dotnet build src/App.vbproj
fastcgi-mono-server4 --applications=/:"$PWD/src" --socket=tcp:127.0.0.1:9000 > /tmp/pos-fastcgi.log 2>&1 &
nginx -p "$PWD/src/" -c "$PWD/nginx.conf"
