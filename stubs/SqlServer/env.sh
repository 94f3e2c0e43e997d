# Settings shared by start.sh, stop.sh and load-schema.sh (sourced, not run).
# PostgreSQL runs as a private cluster under $NORMETO_PGDIR, on 127.0.0.1:$NORMETO_PGPORT and a socket in that folder.
PGBIN=${PGBIN:-/usr/lib/postgresql/15/bin}
NORMETO_PGDIR=${NORMETO_PGDIR:-/tmp/normeto-pg}
NORMETO_PGPORT=${NORMETO_PGPORT:-55433}
NORMETO_SQLPORT=${NORMETO_SQLPORT:-1433}
NORMETO_DB_USER=${NORMETO_DB_USER:-normeto}
NORMETO_DB_PASSWORD=${NORMETO_DB_PASSWORD:-normeto}
# Runs a command as the cluster's owner (postgres when we are root, else ourselves).
as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
psql_pg() { as_pg env PGOPTIONS="-c client_min_messages=warning" "$PGBIN/psql" -h "$NORMETO_PGDIR" -p "$NORMETO_PGPORT" -U postgres -v ON_ERROR_STOP=1 -q "$@"; }
