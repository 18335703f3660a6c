#!/usr/bin/env bash
# Stand-in for the licence server: starts Debian's MariaDB, loads licence.sql (the code's own user
# and an empty licence table) and points the code's mysql.example at this machine.
set -e
service mariadb start >/dev/null
mysql < "$(dirname "$0")/licence.sql"
grep -q '^127\.0\.0\.1 mysql\.example$' /etc/hosts || echo '127.0.0.1 mysql.example' >> /etc/hosts
