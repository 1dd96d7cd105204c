#!/usr/bin/env bash
# Starts the classic site for its tests (stubs/WebHost/start-site.sh): PostgreSQL with a fresh
# helpdesk_classic database, the SMTP sink, fastcgi-mono-server4 and nginx on 127.0.0.1:8093; and,
# for the directory login, the slapd stand-in (stubs/Ldap) on 127.0.0.1:3893 with a second instance
# of the site on 127.0.0.1:8094 whose web.config sets adPath to it (the site's files linked into
# .run/classic-ldap-site, only web.config differs); and a third on 127.0.0.1:8095 for the rights-request
# variant (AllazoPoj and QuameNo set to 1 in its web.config, files in .run/classic-rights-site).
set -euo pipefail
here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
root="$(cd "$here/../.." && pwd)"
bash "$root/stubs/WebHost/start-site.sh" classic 8093 --fresh

# an instance of the site whose files are linked into .run/<name>, only its web.config differs (sed expressions)
variant() {
  local site="$root/.run/$1"; shift
  rm -rf "$site"
  mkdir -p "$site"
  for f in "$root"/001_Helpdesk/src/*; do
    [[ "$(basename "$f")" == web.config ]] || ln -s "$f" "$site/$(basename "$f")"
  done
  sed "$@" "$root/001_Helpdesk/src/web.config" > "$site/web.config"
}

LDAP_RUN="$root/.run/ldap-3893" bash "$root/stubs/Ldap/start-ldap.sh" 3893
variant classic-ldap-site -e 's|<add key="adPath" value="" />|<add key="adPath" value="LDAP://127.0.0.1:3893/dc=helpdesk,dc=local" />|'
SITE_ROOT="$root/.run/classic-ldap-site" bash "$root/stubs/WebHost/start-site.sh" classic 8094

variant classic-rights-site -e 's|<add key="AllazoPoj" value="0" />|<add key="AllazoPoj" value="1" />|' \
  -e 's|<add key="QuameNo" value="0" />|<add key="QuameNo" value="1" />|'
SITE_ROOT="$root/.run/classic-rights-site" bash "$root/stubs/WebHost/start-site.sh" classic 8095
