#!/usr/bin/env bash
# Installs what DrabeTec needs, starts MariaDB and loads the database dbtbi (once).
set -e
if ! command -v mono >/dev/null || ! command -v mariadb >/dev/null || ! command -v xvfb-run >/dev/null; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-devel mariadb-server xvfb xauth
fi
mariadb -e 'SELECT 1' >/dev/null 2>&1 || service mariadb start
mariadb -e "ALTER USER root@localhost IDENTIFIED VIA mysql_native_password USING PASSWORD('')"
mariadb -e 'USE dbtbi' 2>/dev/null || mariadb < "$(dirname "$0")/src/dbtbi.sql"
