#!/usr/bin/env bash
# Starts the stand-in servers on this machine, installing them where they are missing; can be run twice.
# - The database server: PostgreSQL on 127.0.0.1:5432 with database SiteInfo, role Menu, the table
#   ProgramVersionReg (src/ProgramVersionReg.sql) and the rows in stubs/rows.sql.
# - The update server: pyftpdlib's FTP server on 127.0.0.1:2121, user ftpmeny, serving stubs/ftp, whose
#   downloads/ holds builds of the stand-in program (stubs/SuiteProgram) under the suite's six names.
set -euo pipefail
stubs=$(cd "$(dirname "$0")" && pwd)

need=()
command -v pg_lsclusters >/dev/null || need+=(postgresql)
/usr/bin/python3 -c 'import pyftpdlib' 2>/dev/null || need+=(python3-pyftpdlib)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

read -r version cluster _ status _ < <(pg_lsclusters -h | head -n 1)
[ "$status" = online ] || pg_ctlcluster "$version" "$cluster" start
sql() { runuser -u postgres -- psql -qtAX -v ON_ERROR_STOP=1 "$@"; }
[ -n "$(sql -c "SELECT 1 FROM pg_roles WHERE rolname = 'Menu'")" ] ||
  sql -c "CREATE ROLE \"Menu\" LOGIN PASSWORD '<SQL_PASSWORD>'"
[ -n "$(sql -c "SELECT 1 FROM pg_database WHERE datname = 'SiteInfo'")" ] ||
  sql -c 'CREATE DATABASE "SiteInfo" OWNER "Menu"'
schema=()
[ -n "$(sql -d SiteInfo -c "SELECT to_regclass('programversionreg')")" ] || schema=(-f "$stubs/../src/ProgramVersionReg.sql")
sql -d SiteInfo -c 'SET ROLE "Menu"' "${schema[@]}" -f "$stubs/rows.sql"

dotnet build "$stubs/SuiteProgram" -nologo -v q -o "$stubs/SuiteProgram/bin/out" >/dev/null
mkdir -p "$stubs/ftp/downloads"
for name in DradariaOLFnet DradariaREDnet DradariaLONnet DradariaRECEPTnet VReceptResearch VMedlemsreg; do
  cp "$stubs/SuiteProgram/bin/out/SuiteProgram.exe" "$stubs/ftp/downloads/$name.exe"
done
# Started anew, so that it serves this checkout's folder.
pkill -f 'pyftpdlib -i 127.0.0.1 -p 2121' && sleep 1
setsid /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -u ftpmeny -P '<FTP_PASSWORD>' -d "$stubs/ftp" \
  >"$stubs/ftp.log" 2>&1 < /dev/null &
for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/2121) 2>/dev/null && break; sleep 0.2; done
