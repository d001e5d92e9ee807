#!/usr/bin/env bash
# Starts the Oracle stand-in: MariaDB where it is not running, then applies setup.sql (as the
# system's root, who gets in as MariaDB's root).
set -e
mariadb-admin ping >/dev/null 2>&1 || service mariadb start
mariadb -uroot < "$(dirname "$0")/setup.sql"
