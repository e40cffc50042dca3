#!/bin/bash
# Installs what Falcon_Dda needs here (Mono, MariaDB, Xvfb, openbox; xdotool for the tests),
# starts MariaDB and loads the schema anew. Run as root.
set -e
cd "$(dirname "$0")"
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete mariadb-server xvfb xauth openbox xdotool
mariadb-admin ping --silent 2>/dev/null || (mysqld_safe >/dev/null 2>&1 &)
until mariadb-admin ping --silent 2>/dev/null; do sleep 0.5; done
mariadb < db/schema.sql
