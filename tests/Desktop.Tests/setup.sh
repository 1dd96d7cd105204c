#!/usr/bin/env bash
# Starts MariaDB with the desktop program's schema and first data (the same script the start command uses).
set -eu
cd "$(dirname "$0")"
bash ../../001_Helpdesk/src/Helpdesk/db/load.sh
