#!/usr/bin/env bash
# Starts the classic site for its tests (stubs/WebHost/start-site.sh): PostgreSQL with a fresh
# helpdesk_classic database, the SMTP sink, fastcgi-mono-server4 and nginx on 127.0.0.1:8093; and,
# for the directory login, the slapd stand-in (stubs/Ldap) on 127.0.0.1:3893 with a second instance
# of the site on 127.0.0.1:8094 whose web.config sets adPath to it (the site's files linked into
# .run/classic-ldap-site, only web.config differs).
set -euo pipefail
here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
root="$(cd "$here/../.." && pwd)"
bash "$root/stubs/WebHost/start-site.sh" classic 8093 --fresh

LDAP_RUN="$root/.run/ldap-3893" bash "$root/stubs/Ldap/start-ldap.sh" 3893
site="$root/.run/classic-ldap-site"
rm -rf "$site"
mkdir -p "$site"
for f in "$root"/001_Helpdesk/src/*; do
  [[ "$(basename "$f")" == web.config ]] || ln -s "$f" "$site/$(basename "$f")"
done
sed 's|<add key="adPath" value="" />|<add key="adPath" value="LDAP://127.0.0.1:3893/dc=helpdesk,dc=local" />|' \
  "$root/001_Helpdesk/src/web.config" > "$site/web.config"
SITE_ROOT="$site" bash "$root/stubs/WebHost/start-site.sh" classic 8094
