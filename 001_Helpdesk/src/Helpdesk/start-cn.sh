#!/usr/bin/env bash
# Builds and starts the cn web site on 127.0.0.1 (default port 8082): PostgreSQL with the helpdesk_cn
# database (app_data/schema.pgsql + seed.pgsql), the SMTP sink, fastcgi-mono-server4 and nginx, by
# stubs/WebHost/start-site.sh; physical root is this folder. Sign in as admin / admin.
# Usage: start-cn.sh [port] [--fresh] [--stop]
set -euo pipefail
here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
port="${1:-8082}"; shift || true
if [[ " $* " != *" --stop "* ]]; then dotnet build "$here/CnWeb.csproj" -nologo -v q; fi
exec bash "$here/../../../stubs/WebHost/start-site.sh" cn "$port" "$@"
