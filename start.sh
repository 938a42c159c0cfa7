#!/usr/bin/env bash
# Starts the program: a MariaDB of its own on 127.0.0.1:3306 (data in .dados/, db/ loaded on the
# first start) when none answers there, the stand-in update server and web service on
# 127.0.0.1:8099 (stubs/servidor), then builds and runs CTBNET.exe under Mono.
set -euo pipefail
cd "$(dirname "$0")"
if ! (echo > /dev/tcp/127.0.0.1/3306) 2> /dev/null; then
  scripts/mariadb.sh start "$PWD/.dados" 3306
fi
if ! (echo > /dev/tcp/127.0.0.1/8099) 2> /dev/null; then
  stubs/servidor/servidor.sh 8099 > /dev/null 2>&1 &
fi
dotnet build src/CTBNET.vbproj -nologo -v q
export MONO_IOMAP=all
cd src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then exec mono CTBNET.exe; else exec xvfb-run -a mono CTBNET.exe; fi
