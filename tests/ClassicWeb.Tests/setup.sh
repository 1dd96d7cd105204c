#!/usr/bin/env bash
# Starts the classic site for its tests: PostgreSQL with a fresh helpdesk_classic database, the SMTP
# sink, fastcgi-mono-server4 and nginx on 127.0.0.1:8093 (stubs/WebHost/start-site.sh).
set -euo pipefail
here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
exec bash "$here/../../stubs/WebHost/start-site.sh" classic 8093 --fresh
