#!/usr/bin/env bash
# Web host for the two ASP.NET sites (stands in for IIS and SQL Server): starts PostgreSQL (database
# created, stubs/SqlServer/Common/compat.pgsql + the site's schema + seed loaded), the SMTP sink
# stand-in, fastcgi-mono-server4 and nginx on 127.0.0.1, and returns once the site answers.
#
# Usage: stubs/WebHost/start-site.sh <classic|cn> <port> [--fresh] [--stop]
#   --fresh  drop the site's database first (schema and seed loaded anew)
#   --stop   stop this site's nginx and fastcgi server (PostgreSQL and the SMTP sink stay up)
# Settings (environment): SITE_ROOT (physical root; default per site), SMTP_PORT (2525),
#   MAIL_DIR (mails the sink stores), WEBHOST_RUN (folder for config, logs, pids),
#   PGPORT (5432), DB_USER/DB_PASSWORD (helpdesk/helpdesk), WARMUP_PATH (page asked for once at start).
# Needs the Debian packages postgresql, nginx-light, mono-fastcgi-server4 (and mono-devel).
set -euo pipefail

site="${1:-}"; port="${2:-}"
shift 2 || { echo "usage: $0 <classic|cn> <port> [--fresh] [--stop]" >&2; exit 2; }
fresh=0; stop=0
for a in "$@"; do
  case "$a" in
    --fresh) fresh=1 ;;
    --stop) stop=1 ;;
    *) echo "unknown option $a" >&2; exit 2 ;;
  esac
done

here="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
root="$(cd "$here/../.." && pwd)"
case "$site" in
  classic)
    db=helpdesk_classic
    site_root="${SITE_ROOT:-$root/001_Helpdesk/src}"
    data_dir="$root/001_Helpdesk/src/App_Data"
    warm="${WARMUP_PATH:-/LoginPage.aspx}" ;;
  cn)
    db=helpdesk_cn
    site_root="${SITE_ROOT:-$root/001_Helpdesk/src/Helpdesk}"
    data_dir="$root/001_Helpdesk/src/Helpdesk/app_data"
    warm="${WARMUP_PATH:-/login.aspx}" ;;
  *) echo "site must be classic or cn" >&2; exit 2 ;;
esac
[[ "$port" =~ ^[0-9]+$ ]] || { echo "port must be a number" >&2; exit 2; }
site_root="$(cd "$site_root" && pwd)"

run="${WEBHOST_RUN:-$root/.run/webhost-$site-$port}"
mkdir -p "$run/logs" "$run/temp"
fcgi_port=$((port + 10000))
smtp_port="${SMTP_PORT:-2525}"
mail_dir="${MAIL_DIR:-$root/.run/mail}"
export PGPORT="${PGPORT:-5432}"
db_user="${DB_USER:-helpdesk}"; db_password="${DB_PASSWORD:-helpdesk}"

stop_pid() {  # stops the process whose id a pid file of this host names
  local f="$1"
  if [[ -f "$f" ]]; then
    local pid; pid="$(cat "$f")"
    if [[ -n "$pid" ]] && kill -0 "$pid" 2>/dev/null; then
      kill "$pid" 2>/dev/null || true
      for _ in $(seq 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
      kill -9 "$pid" 2>/dev/null || true
    fi
    rm -f "$f"
  fi
}

port_open() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
# The SMTP sink is asked as a mail client asks (greeting read, QUIT): hanging up on its greeting resets the connection,
# and the reset ended the sink's process.
smtp_answers() { timeout 5 bash -c 'exec 3<>"/dev/tcp/127.0.0.1/$1" && read -r g <&3 && [[ $g == 220* ]] && printf "QUIT\r\n" >&3 && read -r b <&3' _ "$1" 2>/dev/null; }

stop_pid "$run/nginx.pid"
stop_pid "$run/fastcgi.pid"
if [[ $stop == 1 ]]; then echo "stopped $site on port $port"; exit 0; fi
for p in "$port" "$fcgi_port"; do
  if port_open "$p"; then echo "port $p on 127.0.0.1 is taken by another program: choose another port" >&2; exit 1; fi
done

# ---- PostgreSQL
as_postgres() { if [[ $(id -u) == 0 ]]; then su postgres -s /bin/sh -c "$*"; else sh -c "$*"; fi; }
if ! port_open "$PGPORT"; then
  ver="$(ls /usr/lib/postgresql | sort -n | tail -1)"
  if ! pg_lsclusters -h | awk -v v="$ver" '$1 == v && $2 == "main" { f = 1 } END { exit !f }'; then
    pg_createcluster -p "$PGPORT" "$ver" main >/dev/null
  fi
  pg_ctlcluster "$ver" main start || as_postgres "pg_ctlcluster $ver main start"
  for _ in $(seq 100); do port_open "$PGPORT" && break; sleep 0.2; done
fi
for _ in $(seq 50); do pg_isready -q -h 127.0.0.1 -p "$PGPORT" && break; sleep 0.2; done
as_postgres "psql -q -p $PGPORT -d postgres -v ON_ERROR_STOP=1" <<SQL
do \$\$ begin
  if not exists (select 1 from pg_roles where rolname = '$db_user') then
    create role $db_user login password '$db_password';
  end if;
end \$\$;
SQL
if [[ $fresh == 1 ]]; then as_postgres "dropdb -p $PGPORT --if-exists --force $db"; fi
if [[ "$(as_postgres "psql -p $PGPORT -d postgres -tAc \"select count(*) from pg_database where datname = '$db'\"")" == 0 ]]; then
  as_postgres "createdb -p $PGPORT -O $db_user $db"
  export PGPASSWORD="$db_password"
  for f in "$root/stubs/SqlServer/Common/compat.pgsql" "$data_dir/schema.pgsql" "$data_dir/seed.pgsql"; do
    if [[ -f "$f" ]]; then
      psql -q -h 127.0.0.1 -p "$PGPORT" -U "$db_user" -d "$db" -v ON_ERROR_STOP=1 -f "$f" >"$run/logs/load.log" 2>&1 \
        || { cat "$run/logs/load.log" >&2; echo "loading $f failed" >&2; exit 1; }
    else
      echo "note: $f not found, not loaded" >&2
    fi
  done
fi

# ---- SMTP sink (stubs/SmtpSink), shared by the sites on this machine
if ! smtp_answers "$smtp_port"; then
  sink="$root/stubs/SmtpSink/bin/SmtpSink/SmtpSink.exe"
  if [[ ! -f "$sink" ]]; then dotnet build -v q "$root/stubs/SmtpSink/SmtpSink.csproj" >"$run/logs/smtpsink-build.log" 2>&1; fi
  mkdir -p "$mail_dir"
  nohup mono "$sink" "$smtp_port" "$mail_dir" >"$run/logs/smtpsink.log" 2>&1 &
  echo $! >"$run/smtpsink.pid"
  for _ in $(seq 100); do smtp_answers "$smtp_port" && break; sleep 0.1; done
fi

# ---- fastcgi-mono-server4 + nginx
export MONO_IOMAP=all
# Each instance compiles its pages in its own folder: instances of one site share none.
mkdir -p "$run/temp/aspnet"
TMPDIR="$run/temp/aspnet" nohup fastcgi-mono-server4 --applications="/:$site_root" --socket="tcp:127.0.0.1:$fcgi_port" \
  --logfile="$run/logs/fastcgi.log" --loglevels=Standard --printlog=false >"$run/logs/fastcgi.out" 2>&1 &
echo $! >"$run/fastcgi.pid"

user_line=""
if [[ $(id -u) == 0 ]]; then user_line="user root;"; fi
cat >"$run/nginx.conf" <<CONF
$user_line
worker_processes 2;
pid $run/nginx.pid;
error_log $run/logs/nginx-error.log;
events { worker_connections 256; }
http {
  include /etc/nginx/mime.types;
  default_type application/octet-stream;
  access_log $run/logs/nginx-access.log;
  client_body_temp_path $run/temp/body;
  fastcgi_temp_path $run/temp/fastcgi;
  proxy_temp_path $run/temp/proxy;
  uwsgi_temp_path $run/temp/uwsgi;
  scgi_temp_path $run/temp/scgi;
  client_max_body_size 64m;
  fastcgi_read_timeout 600s;
  server {
    listen 127.0.0.1:$port;
    server_name 127.0.0.1;
    root $site_root;
    index Default.aspx default.aspx index.aspx;
    location ~* /(bin|obj|app_data|App_Data|App_Code)/ { return 404; }
    location ~* \.(css|js|png|gif|jpg|jpeg|ico|svg|htm|html|txt|swf|woff|woff2|ttf|eot|xml)$ { try_files \$uri @mono; }
    location / { try_files /nonexistent @mono; }
    location @mono {
      # IIS names the site's utf-8 in Content-Type; Mono's fastcgi server names no charset
      charset utf-8;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:$fcgi_port;
    }
  }
}
CONF
nginx -p "$run" -c "$run/nginx.conf" -g "error_log $run/logs/nginx-error.log;"
for _ in $(seq 100); do port_open "$port" && port_open "$fcgi_port" && break; sleep 0.1; done

# the first request compiles the site: ask once, so that the site is ready when this returns
code="$(curl -s -o /dev/null -w '%{http_code}' --max-time 300 "http://127.0.0.1:$port$warm" || true)"
echo "$site site: http://127.0.0.1:$port$warm (HTTP $code); database $db on 127.0.0.1:$PGPORT; SMTP sink 127.0.0.1:$smtp_port -> $mail_dir; logs in $run/logs"
