#!/usr/bin/env bash
# Builds and starts DBConn in the current folder, which holds the product files, with the stand-ins
# of stubs/: the SQL Server stand-in on 127.0.0.1:14330 (user dbconn, password dbconn-pw), started
# when nothing listens there, and the Oracle client library stand-in, which accepts the login in
# DBCONN_OCI_LOGIN (user/password@datasource, default dbconn/dbconn-pw@DBCONN).
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/src" -nologo -v q >/dev/null
dotnet build "$root/stubs/tds" -nologo -v q >/dev/null
gcc -shared -fPIC -o "$root/stubs/oci/libclntsh.so" "$root/stubs/oci/oci.c"
(exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null ||
  (mono "$root/stubs/tds/bin/Debug/net48/TdsStandIn.exe" 14330 dbconn dbconn-pw >/dev/null 2>&1 &)
export DISPLAY=${DISPLAY:-:99} MONO_IOMAP=all LD_LIBRARY_PATH=$root/stubs/oci
export DBCONN_OCI_LOGIN=${DBCONN_OCI_LOGIN:-dbconn/dbconn-pw@DBCONN}
exec mono "$root/src/bin/Debug/net48/DBConn.exe"
