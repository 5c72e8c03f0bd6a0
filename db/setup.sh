#!/bin/bash
# Prepares CALRODOR's databases; run as root. Installs nothing (postgresql, postgresql-contrib,
# odbc-postgresql and unixodbc must be there). Idempotent:
#  - starts PostgreSQL 15 (cluster "main") if it is not running;
#  - creates the login role and the company (TPC_DB) and shop (TPV_DB) databases when absent,
#    loading schema.sql and demo.sql into each (--reset, or RESET=1, drops and reloads them);
#  - sets their DateStyle to the es-ES order the program writes dates in ("15/12/2026 1:02:03");
#  - writes the ODBC data sources TPC_DSN (company) and TPV_DSN (shop) into ODBCINI.
# Environment (defaults): TPC_DB (tpc), TPV_DB (tpv), TPC_DSN (TPC), TPV_DSN (TPV),
#   DB_USER (calrodor), DB_PASSWORD (calrodor), ODBCINI ($HOME/.odbc.ini).
set -euo pipefail

DIR="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
TPC_DB="${TPC_DB:-tpc}"
TPV_DB="${TPV_DB:-tpv}"
TPC_DSN="${TPC_DSN:-TPC}"
TPV_DSN="${TPV_DSN:-TPV}"
DB_USER="${DB_USER:-calrodor}"
DB_PASSWORD="${DB_PASSWORD:-calrodor}"
ODBCINI="${ODBCINI:-${HOME:-/root}/.odbc.ini}"
RESET="${RESET:-0}"
[ "${1:-}" = "--reset" ] && RESET=1

as_postgres() { (cd / && runuser -u postgres -- "$@"); }
sql() { as_postgres psql -X -q -v ON_ERROR_STOP=1 -At "$@"; }

# PostgreSQL up (a parallel run may be starting it too).
if [ "$(pg_lsclusters -h 2>/dev/null | awk '$1 == "15" && $2 == "main" {print $4}')" != "online" ]; then
    pg_ctlcluster 15 main start 2>/dev/null || true
fi
for _ in $(seq 1 30); do
    pg_isready -q -h 127.0.0.1 -p 5432 && break
    sleep 1
done
pg_isready -q -h 127.0.0.1 -p 5432 || { echo "PostgreSQL 15 is not running" >&2; exit 1; }

# Login role (tolerates a parallel run creating it at the same moment).
sql -d postgres -v u="$DB_USER" -v p="$DB_PASSWORD" >/dev/null <<'EOF'
SELECT set_config('calrodor.role', :'u', false);
DO $$
BEGIN
    EXECUTE format('CREATE ROLE %I LOGIN', current_setting('calrodor.role'));
EXCEPTION WHEN duplicate_object OR unique_violation THEN NULL;
END
$$;
ALTER ROLE :"u" LOGIN PASSWORD :'p';
EOF

load_db() {
    local db="$1" exists loaded
    exists=$(sql -d postgres -v d="$db" <<<"SELECT 1 FROM pg_database WHERE datname = :'d'")
    if [ "$exists" = "1" ]; then
        loaded=$(sql -d "$db" -c "SELECT to_regclass('public.users_user') IS NOT NULL")
        if [ "$RESET" = "1" ] || [ "$loaded" != "t" ]; then
            sql -d postgres -v d="$db" <<<'DROP DATABASE :"d" WITH (FORCE)'
            exists=""
        fi
    fi
    if [ "$exists" != "1" ]; then
        sql -d postgres -v d="$db" -v u="$DB_USER" <<'EOF'
CREATE DATABASE :"d" OWNER :"u" ENCODING 'UTF8' TEMPLATE template0;
ALTER DATABASE :"d" SET datestyle = 'ISO, DMY';
EOF
        if ! PGPASSWORD="$DB_PASSWORD" psql -X -q -v ON_ERROR_STOP=1 --single-transaction \
                -h 127.0.0.1 -p 5432 -U "$DB_USER" -d "$db" -f "$DIR/schema.sql" -f "$DIR/demo.sql" >/dev/null; then
            sql -d postgres -v d="$db" <<<'DROP DATABASE :"d" WITH (FORCE)'
            echo "Loading database $db failed" >&2
            exit 1
        fi
        echo "Database $db created and loaded"
    else
        sql -d postgres -v d="$db" <<<"ALTER DATABASE :\"d\" SET datestyle = 'ISO, DMY'"
        echo "Database $db already present"
    fi
}
load_db "$TPC_DB"
[ "$TPV_DB" != "$TPC_DB" ] && load_db "$TPV_DB"

# ODBC data sources: replace our two sections, keep any others.
dsn_section() {
    printf '[%s]\nDriver = PostgreSQL Unicode\nServername = 127.0.0.1\nPort = 5432\nDatabase = %s\nUsername = %s\nPassword = %s\n\n' \
        "$1" "$2" "$DB_USER" "$DB_PASSWORD"
}
mkdir -p "$(dirname "$ODBCINI")"
touch "$ODBCINI"
tmp="$(mktemp "$ODBCINI.XXXXXX")"
awk -v a="[$TPC_DSN]" -v b="[$TPV_DSN]" '
    /^[ \t]*\[/ { s = $0; gsub(/[ \t]/, "", s); skip = (s == a || s == b) }
    !skip' "$ODBCINI" > "$tmp"
{ dsn_section "$TPC_DSN" "$TPC_DB"; dsn_section "$TPV_DSN" "$TPV_DB"; } >> "$tmp"
chmod 644 "$tmp"
mv "$tmp" "$ODBCINI"
echo "ODBC data sources $TPC_DSN -> $TPC_DB and $TPV_DSN -> $TPV_DB written to $ODBCINI"
