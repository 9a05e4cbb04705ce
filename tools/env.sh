# Shared settings of the start, stop and test scripts (sourced).
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
VAR=$ROOT/var
RUN=$VAR/run
: "${DB_PORT:=3307}" "${SQL_PORT:=1433}" "${SMTP_PORT:=2525}" "${WEB_PORT:=8080}" "${FCGI_PORT:=9000}"
export DB_PORT SQL_PORT SMTP_PORT WEB_PORT FCGI_PORT MONO_IOMAP=all
# Mono's inotify watchers take one of the 128 inotify instances a user may have each; its managed watcher polls instead.
# Its config cache of 100 paths fills up over the admin pages, and then it aborts requests.
export MONO_MANAGED_WATCHER=1 MONO_ASPNET_WEBCONFIG_CACHESIZE=5000
SOCK=$RUN/mysqld.sock
