#!/usr/bin/env bash
# Builds everything and runs the tests against a MariaDB of their own (throwaway data directory,
# loopback port 3399), loaded from db/ and stubs/, which is stopped at the end.
set -euo pipefail
cd "$(dirname "$0")"
datadir="$(mktemp -d)"
trap 'scripts/mariadb.sh stop "$datadir"; rm -rf "$datadir"' EXIT
scripts/mariadb.sh start "$datadir" 3399
export MONO_IOMAP=all
timeout 1800 xvfb-run -a dotnet test tests/CTBNET.Tests.vbproj
