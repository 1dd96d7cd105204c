#!/usr/bin/env bash
# Starts the cn site for its tests: PostgreSQL with a fresh helpdesk_cn database, the SMTP sink,
# fastcgi-mono-server4 and nginx on 127.0.0.1:8097 (stubs/WebHost/start-site.sh).
set -euo pipefail
here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
exec bash "$here/../../stubs/WebHost/start-site.sh" cn 8097 --fresh
