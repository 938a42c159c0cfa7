#!/usr/bin/env bash
# Stand-in for the maker's update server and pre-definitions web service: this folder served over
# HTTP on 127.0.0.1 (update/ holds version.dat and update.dat; webservice/ the ws_ctb_*.php
# answers, as data files in the record format the program parses).   servidor.sh [PORT]
exec python3 -m http.server "${1:-8099}" --bind 127.0.0.1 --directory "$(dirname "$0")"
