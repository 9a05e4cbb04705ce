#!/usr/bin/env bash
# Builds the shop, lays a fresh database under var/ from db/ and starts MariaDB, the SQL Server stand-in,
# the SMTP sink and the site (fastcgi-mono-server4 behind nginx) on 127.0.0.1.
# `tools/start.sh sqlserver` starts the SQL Server stand-in alone again (the tests stop it to take the database away).
set -euo pipefail
source "$(dirname "$0")/env.sh"
cd "$ROOT"

start() { # name, port, command...
  local name=$1 port=$2; shift 2
  setsid "$@" > "$VAR/log/$name.log" 2>&1 < /dev/null &
  echo $! > "$RUN/$name.pid"
  for _ in $(seq 60); do (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null && return; sleep 0.5; done
  echo "$name did not start, see var/log/$name.log" >&2; return 1
}
start_sqlserver() {
  start sqlserver "$SQL_PORT" dotnet stubs/SqlServer/bin/SqlServer.dll "$SQL_PORT" \
    "Server=$SOCK;Protocol=Unix;User ID=root;Database=dbo"
}
if [ "${1:-}" = sqlserver ]; then start_sqlserver; exit; fi

tools/stop.sh
dotnet build Shop.sln -nologo -v q
dotnet build stubs/SqlServer -nologo -v q -o stubs/SqlServer/bin
dotnet build stubs/Smtp -nologo -v q -o stubs/Smtp/bin

rm -rf "$VAR/db" "$VAR/mail" "$ROOT/www/App_Data"
mkdir -p "$VAR/db" "$RUN" "$VAR/mail" "$VAR/log"
DBOPTS=(--no-defaults --user=root --datadir="$VAR/db" --lower-case-table-names=1
  --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci
  --sql-mode=STRICT_TRANS_TABLES,ERROR_FOR_DIVISION_BY_ZERO,NO_ENGINE_SUBSTITUTION,NO_AUTO_VALUE_ON_ZERO)
mariadb-install-db "${DBOPTS[@]}" --auth-root-authentication-method=normal --skip-test-db > "$VAR/log/install-db.log"
setsid mariadbd "${DBOPTS[@]}" --socket="$SOCK" --port="$DB_PORT" --bind-address=127.0.0.1 \
  --pid-file="$RUN/mariadb.pid" --log-error="$VAR/log/mariadb.log" < /dev/null &
for _ in $(seq 60); do mariadb-admin -uroot --socket="$SOCK" ping >/dev/null 2>&1 && break; sleep 0.5; done
# The shop's own address and mail port are the ones this start uses.
for f in db/*.sql; do
  sed -e "s|http://127.0.0.1:8080|http://127.0.0.1:$WEB_PORT|g" -e "s|('EmailSettingPort','2525')|('EmailSettingPort','$SMTP_PORT')|" "$f" |
    mariadb -uroot --socket="$SOCK"
done
mkdir -p www/App_Data
cat > www/App_Data/ConnectionStrings.config <<EOF
<connectionStrings>
  <add name="TallalinConnectionString" connectionString="Data Source=127.0.0.1,$SQL_PORT;Initial Catalog=dbo;User ID=shop;Password=shop;Encrypt=False" />
</connectionStrings>
EOF

start_sqlserver
start smtp "$SMTP_PORT" dotnet stubs/Smtp/bin/Smtp.dll "$SMTP_PORT" "$VAR/mail"
start fastcgi "$FCGI_PORT" fastcgi-mono-server4 /applications=/:"$ROOT/www/" /socket=tcp:127.0.0.1:"$FCGI_PORT"
sed -e "s|RUN|$RUN|g" -e "s|WWW|$ROOT/www|g" -e "s|WEB_PORT|$WEB_PORT|g" -e "s|FCGI_PORT|$FCGI_PORT|g" \
  tools/nginx.conf > "$RUN/nginx.conf"
nginx -c "$RUN/nginx.conf" -p "$RUN/" -g "daemon on;"
curl -s -o /dev/null --max-time 180 "http://127.0.0.1:$WEB_PORT/" || true
echo "Database: SQL Server stand-in on 127.0.0.1:$SQL_PORT, mail goes to var/mail"
echo "The shop: http://127.0.0.1:$WEB_PORT/"
