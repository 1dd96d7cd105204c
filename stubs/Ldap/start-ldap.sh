#!/bin/bash
# Stands in for the company's Active Directory: starts Debian's slapd on 127.0.0.1 with the
# domain dc=helpdesk,dc=local of helpdesk.ldif (OUs, users, computers) and the AD attributes of
# helpdesk-ad.schema. Used by the classic site's LoginPage (appSettings adPath) and the cn
# site's directory sync (app_data/ad.xml).
#
#   stubs/Ldap/start-ldap.sh [port] [--stop]
#
# port: LDAP_PORT or 389. Idempotent: when a slapd of this script already answers on the port,
# nothing is done. Each start loads the directory anew from helpdesk.ldif.
# Bind as cn=admin,dc=helpdesk,dc=local / admin (LDAP_ROOT_PASSWORD) to read and write
# everything; anonymous binds may search (passwords excepted); users bind with their own DN.
# Needs the Debian packages slapd and ldap-utils.
# Config, data, pid and log in LDAP_RUN (default $TMPDIR/helpdesk-ldap-<port>).
set -euo pipefail

here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
port="${LDAP_PORT:-389}"
stop=0
for a in "$@"; do
  case "$a" in
    --stop) stop=1 ;;
    ''|*[!0-9]*) echo "usage: $0 [port] [--stop]" >&2; exit 2 ;;
    *) port="$a" ;;
  esac
done
base="dc=helpdesk,dc=local"
rootdn="cn=admin,$base"
rootpw="${LDAP_ROOT_PASSWORD:-admin}"
run="${LDAP_RUN:-${TMPDIR:-/tmp}/helpdesk-ldap-$port}"
pidfile="$run/slapd.pid"
url="ldap://127.0.0.1:$port/"

running() {
  [[ -f "$pidfile" ]] && kill -0 "$(cat "$pidfile")" 2>/dev/null
}

answers() {
  ldapsearch -x -LLL -H "$url" -b "$base" -s base dn >/dev/null 2>&1
}

if [[ $stop == 1 ]]; then
  if running; then
    kill "$(cat "$pidfile")"
    for _ in $(seq 50); do running || break; sleep 0.1; done
  fi
  echo "ldap: stopped ($url)"
  exit 0
fi

if running && answers; then
  echo "ldap: running on $url (base $base)"
  exit 0
fi
if running; then
  kill "$(cat "$pidfile")" 2>/dev/null || true
  sleep 0.5
fi

slapd_bin="$(command -v slapd || echo /usr/sbin/slapd)"
slapadd_bin="$(command -v slapadd || echo /usr/sbin/slapadd)"
[[ -x "$slapd_bin" && -x "$slapadd_bin" ]] || { echo "ldap: slapd not found (Debian package slapd)" >&2; exit 1; }
schema_dir=/etc/ldap/schema
module_dir=/usr/lib/ldap

rm -rf "$run/data"
mkdir -p "$run/data"
cat >"$run/slapd.conf" <<CONF
include $schema_dir/core.schema
include $schema_dir/cosine.schema
include $schema_dir/inetorgperson.schema
include $here/helpdesk-ad.schema

pidfile $pidfile
argsfile $run/slapd.args
modulepath $module_dir
moduleload back_mdb

database mdb
maxsize 10485760
suffix "$base"
rootdn "$rootdn"
rootpw $rootpw
directory $run/data
index objectClass eq
index uid,cn,sAMAccountName eq

access to attrs=userPassword
  by self write
  by anonymous auth
  by * none
access to *
  by * read
CONF

"$slapadd_bin" -q -f "$run/slapd.conf" -l "$here/helpdesk.ldif" >"$run/slapadd.log" 2>&1 \
  || { cat "$run/slapadd.log" >&2; echo "ldap: loading helpdesk.ldif failed" >&2; exit 1; }

"$slapd_bin" -f "$run/slapd.conf" -h "$url" >"$run/slapd.log" 2>&1 \
  || { cat "$run/slapd.log" >&2; echo "ldap: slapd did not start" >&2; exit 1; }

for _ in $(seq 100); do answers && break; sleep 0.1; done
answers || { echo "ldap: slapd does not answer on $url" >&2; exit 1; }
echo "ldap: running on $url (base $base)"
