#!/usr/bin/env bash
# Starts MariaDB on localhost when none answers, then creates the database AdventureWorks,
# the user of src/App.config's connection string, and the tables of db/schema.sql.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
if ! mariadb-admin ping --silent >/dev/null 2>&1; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  # MySql.Data 6.9.5 cannot read MariaDB 10.11's collations without this old mode.
  mariadbd --user=mysql --bind-address=127.0.0.1 --old-mode=NO_NULL_COLLATION_IDS >/tmp/mariadbd.log 2>&1 &
  for _ in $(seq 60); do mariadb-admin ping --silent >/dev/null 2>&1 && break; sleep 1; done
  mariadb-admin ping --silent
fi
mariadb <<'SQL'
CREATE DATABASE IF NOT EXISTS AdventureWorks;
CREATE USER IF NOT EXISTS 'adventureworks'@'localhost' IDENTIFIED BY 'adventureworks';
GRANT ALL PRIVILEGES ON AdventureWorks.* TO 'adventureworks'@'localhost';
SQL
mariadb AdventureWorks < "$here/schema.sql"
