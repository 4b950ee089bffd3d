#!/bin/bash
# Rebuilds the database from src/schema.sql and tests/data.sql, serves the site, runs the tests
# and stops the servers again; their output goes to /tmp.
cd "$(dirname "$0")"
service mariadb start > /tmp/pos-mariadb.log 2>&1
mariadb -e "DROP DATABASE IF EXISTS pos; CREATE DATABASE pos; CREATE USER IF NOT EXISTS pos@localhost IDENTIFIED BY 'pos'; GRANT ALL ON pos.* TO pos@localhost;"
cat src/schema.sql tests/data.sql | mariadb pos
bash serve.sh && curl -sf --retry 30 --retry-all-errors -o /dev/null http://localhost:8088/Report_Cashout.aspx && dotnet test tests
rc=$?
kill $(cat /tmp/pos-nginx.pid)
pkill -f "applications=/:$PWD/src"
service mariadb stop >> /tmp/pos-mariadb.log 2>&1
exit $rc
