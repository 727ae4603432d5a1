#!/usr/bin/env bash
# Builds everything and runs all tests under Mono on a virtual X display, with the SQL Server
# stand-in running beside them (server "localhost", login sa / DtsTest1). Settings, the servers'
# package folders and the program's files go to a fresh temporary folder. xdg-open, which the
# program hands its reports to, finds no desktop files there and opens them with `true`, no browser.
set -euo pipefail
root=$(cd "$(dirname "$0")/../.." && pwd)
dotnet build "$root/DTSPowerSearch/tests/DTSPowerSearch.Tests.vbproj" -nologo -v q -clp:ErrorsOnly
dotnet build "$root/stubs/SqlServer/SqlServer.csproj" -nologo -v q -clp:ErrorsOnly
work=$(mktemp -d)
export HOME=$work/home MONO_IOMAP=all DTS_SERVERS=$work/servers SQL_LOGIN=sa SQL_PASSWORD=DtsTest1 XDG_DATA_DIRS=$work BROWSER=true
mkdir -p "$HOME" "$DTS_SERVERS/localhost"
server=
trap 'if [ -n "$server" ]; then kill $server; fi; rm -rf "$work"' EXIT
if [ -z "${NO_SQLSERVER:-}" ]; then
  mono "$root/stubs/SqlServer/bin/Debug/net48/SqlServer.exe" localhost "$SQL_LOGIN" "$SQL_PASSWORD" > "$work/server.log" 2>&1 &
  server=$!
  for i in $(seq 50); do grep -q listening "$work/server.log" && break; sleep 0.2; done
fi
cp -r "$root/DTSPowerSearch/tests/bin/Debug/net48" "$work/bin"
cd "$work/bin"
xvfb-run -a mono xunit.console.exe DTSPowerSearch.Tests.dll -noappdomain -noshadow -parallel none "$@"
