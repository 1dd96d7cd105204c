#!/usr/bin/env bash
# Starts MariaDB when it is not running, creates the program's database user (helpdesk/helpdesk, as in
# My Project/app.config) and loads the schema and the first data. Safe to run again.
set -eu
cd "$(dirname "$0")"
if ! mysqladmin ping --silent >/dev/null 2>&1; then
  mkdir -p /run/mysqld
  chown mysql:mysql /run/mysqld 2>/dev/null || true
  (setsid mysqld_safe --skip-syslog >/dev/null 2>&1 &)
  for _ in $(seq 1 60); do
    mysqladmin ping --silent >/dev/null 2>&1 && break
    sleep 1
  done
fi
mysqladmin ping --silent >/dev/null 2>&1 || { echo "MariaDB did not start" >&2; exit 1; }
mariadb -uroot <<'SQL'
SET GLOBAL sql_mode = 'NO_ENGINE_SUBSTITUTION';
CREATE USER IF NOT EXISTS 'helpdesk'@'localhost' IDENTIFIED BY 'helpdesk';
CREATE USER IF NOT EXISTS 'helpdesk'@'127.0.0.1' IDENTIFIED BY 'helpdesk';
GRANT ALL PRIVILEGES ON *.* TO 'helpdesk'@'localhost';
GRANT ALL PRIVILEGES ON *.* TO 'helpdesk'@'127.0.0.1';
SQL
mariadb -uroot --default-character-set=utf8mb4 < nss.sql
mariadb -uroot -e 'CREATE DATABASE IF NOT EXISTS `eldarex_helpdesk_suporte` DEFAULT CHARACTER SET utf8mb4'
mariadb -uroot --default-character-set=utf8mb4 eldarex_helpdesk_suporte < empresa.sql
mariadb -uroot --default-character-set=utf8mb4 < seed.sql
