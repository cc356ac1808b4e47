#!/usr/bin/env bash
# Installs what is missing (as root), starts Xvfb when there is no display, a throwaway MariaDB
# server on 127.0.0.1:3306 and the SQL Server stand-in on 127.0.0.1:14330, builds the Oracle client
# library stand-in, then builds and runs the tests.
set -euo pipefail
cd "$(dirname "$0")/.."
packages="mono-devel libmono-system-windows-forms4.0-cil libmono-oracle4.0-cil xvfb mariadb-server"
missing=$(for p in $packages; do dpkg -s "$p" >/dev/null 2>&1 || echo "$p"; done)
if [ -n "$missing" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
db=$(mktemp -d)
trap 'kill $(jobs -p) 2>/dev/null || true; rm -rf "$db"' EXIT
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &
  export DISPLAY=:99
fi
export MONO_IOMAP=all
mariadb-install-db --no-defaults --user=root --datadir="$db" >/dev/null
mariadbd --no-defaults --user=root --datadir="$db" --socket="$db/sock" --bind-address=127.0.0.1 --port=3306 >"$db/err.log" 2>&1 &
for _ in $(seq 60); do mariadb-admin --no-defaults -S "$db/sock" ping >/dev/null 2>&1 && break; sleep 1; done
mariadb --no-defaults -S "$db/sock" -u root -e "DELETE FROM mysql.global_priv WHERE User = ''; FLUSH PRIVILEGES;
  CREATE DATABASE dbconn; CREATE USER dbconn IDENTIFIED BY 'dbconn-pw'; GRANT ALL ON dbconn.* TO dbconn;"
dotnet build stubs/tds -nologo -v q >/dev/null
mono stubs/tds/bin/Debug/net48/TdsStandIn.exe 14330 dbconn dbconn-pw &
gcc -shared -fPIC -o stubs/oci/libclntsh.so stubs/oci/oci.c
export LD_LIBRARY_PATH=$PWD/stubs/oci DBCONN_OCI_LOGIN=dbconn/dbconn-pw@DBCONN
dotnet test tests/DBConn.Tests
