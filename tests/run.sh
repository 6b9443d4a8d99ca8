#!/usr/bin/env bash
# Builds the add-in, the stand-in Outlook and the tests, starts a scratch MariaDB server (loaded
# with src/files.sql) and FTP server on loopback, runs the tests under Xvfb with a scratch HOME
# (so a scratch registry) and temp folder, then stops the servers.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/WingedTests.vbproj -nologo -v q
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/3.16.3/tools)/nunit3-console.exe

work=$(mktemp -d)
pids=()
trap 'kill "${pids[@]}" 2>/dev/null; wait 2>/dev/null; rm -rf "$work"' EXIT
free_port() { /usr/bin/python3 -c 'import socket; s=socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])'; }
export WINGED_DB_PORT=$(free_port) WINGED_FTP_PORT=$(free_port) WINGED_FTP_ROOT=$work/ftp

mariadb-install-db --user=root --datadir="$work/db" > "$work/db-install.log" 2>&1
mariadbd --user=root --datadir="$work/db" --socket="$work/db.sock" --port="$WINGED_DB_PORT" \
  --bind-address=127.0.0.1 --skip-log-bin > "$work/db.log" 2>&1 &
pids+=($!)
for _ in $(seq 60); do mariadb -S "$work/db.sock" -u root -e 'select 1' >/dev/null 2>&1 && break; sleep 0.5; done
mariadb -S "$work/db.sock" -u root <<SQL
CREATE DATABASE ged;
CREATE USER 'winged'@'127.0.0.1' IDENTIFIED BY 'secret';
GRANT ALL ON ged.* TO 'winged'@'127.0.0.1';
SQL
mariadb -S "$work/db.sock" -u root ged < src/files.sql

mkdir -p "$WINGED_FTP_ROOT" "$work/home" "$work/tmp"
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p "$WINGED_FTP_PORT" -u winged -P secret -d "$WINGED_FTP_ROOT" -w > "$work/ftp.log" 2>&1 &
pids+=($!)
for _ in $(seq 60); do (exec 3<>"/dev/tcp/127.0.0.1/$WINGED_FTP_PORT") 2>/dev/null && break; sleep 0.5; done

status=0
(cd tests/bin/Debug/net48 && HOME="$work/home" TMPDIR="$work/tmp" xvfb-run -a mono "$runner" WingedTests.dll --noheader) || status=$?
/usr/bin/python3 - tests/bin/Debug/net48/TestResult.xml <<'PY'
import sys, xml.etree.ElementTree as ET
run = ET.parse(sys.argv[1]).getroot()
print(f"{run.get('passed')} passed, {run.get('failed')} failed")
PY
exit $status
