#!/usr/bin/env bash
# Installs what the shop needs on a Debian machine that has the .NET SDK: Mono (runs the site and the tests),
# its FastCGI host, nginx and MariaDB (behind the SQL Server stand-in).
set -euo pipefail
need=""
for p in mono-complete mono-fastcgi-server4 nginx-light mariadb-server; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
# The distribution's services are not used: the shop starts its own instances under var/.
for s in mariadb nginx; do service "$s" stop >/dev/null 2>&1 || true; done
