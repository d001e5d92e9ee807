#!/usr/bin/env bash
# Installs from Debian what is missing (Mono, libgdiplus, Xvfb, MariaDB), starts the Oracle
# stand-in and builds the given project (the tests, which take in the library and the example).
set -e
cd "$(dirname "$0")"
missing=""
for p in mono-complete libgdiplus xvfb xauth mariadb-server; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
bash stubs/oracle-standin/start.sh
dotnet build "${1:-tests/tests.vbproj}" -nologo -v q -clp:ErrorsOnly
