#!/bin/bash
# MariaDB for LorroRex: server settings, the ODBC driver name the code asks for, the local database
# and user of the code's local connection (Mod_Seguridad.vb, Mod_Inicial.vb), and the web shop's
# stand-in tables. Run as root; idempotent.
# Usage: .ci/db.sh          set up (keeps an existing database)
#        .ci/db.sh --vaciar drop the database and create it again as after a new install
#                           (web shop tables only; the program creates its own tpv_ tables)
set -euo pipefail
RAIZ=$(cd "$(dirname "$0")/.." && pwd)
BD=${LORROREX_BD:-lorrorexdat} USUARIO=ulorrorex CLAVE=PASSWORD_PLACEHOLDER
LOG=$(mktemp)
trap 'rm -f "$LOG"' EXIT
falla() { echo "db.sh: $1" >&2; cat "$LOG" >&2; exit 1; }
[ $# -eq 0 ] || [ "$1" = "--vaciar" ] || falla "uso: $0 [--vaciar]"

# Server settings (non-strict sql_mode, 127.0.0.1:3306).
CNF=/etc/mysql/mariadb.conf.d/90-lorrorex.cnf
REINICIAR=0
cmp -s "$RAIZ/stubs/mariadb/lorrorex.cnf" "$CNF" || { install -m 644 "$RAIZ/stubs/mariadb/lorrorex.cnf" "$CNF"; REINICIAR=1; }

# The connection strings name {MySQL ODBC 5.1 Driver}: register MariaDB's driver under that name.
# Threading=2: the driver manager makes one call at a time on each connection. Mono frees the
# statement of a command that the program dropped from its finalizer thread, on the connection that
# the program is using; one lock for all connections would stop that thread while another waits.
DRIVER=$(find /usr/lib /usr/local/lib -name libmaodbc.so 2>/dev/null | head -n 1)
[ -n "$DRIVER" ] || falla "no se encuentra libmaodbc.so (odbc-mariadb)"
grep -qF '[MySQL ODBC 5.1 Driver]' /etc/odbcinst.ini 2>/dev/null ||
  printf '\n[MySQL ODBC 5.1 Driver]\nDescription=MariaDB Connector/ODBC\nDriver=%s\nThreading=2\n' "$DRIVER" >> /etc/odbcinst.ini

# Start (or restart after a settings change) and wait until the server answers.
if mariadb-admin ping --silent >/dev/null 2>&1; then
  [ $REINICIAR = 0 ] || service mariadb restart >"$LOG" 2>&1 || falla "no se pudo reiniciar MariaDB"
else
  service mariadb start >"$LOG" 2>&1 || { (mysqld_safe >>"$LOG" 2>&1 &); }
fi
for _ in $(seq 60); do mariadb-admin ping --silent >/dev/null 2>&1 && break; sleep 1; done
mariadb-admin ping --silent >/dev/null 2>&1 || falla "MariaDB no responde"

SQL() { mariadb -uroot "$@" >>"$LOG" 2>&1 || falla "error de SQL"; }
[ $# -eq 0 ] || SQL -e "DROP DATABASE IF EXISTS $BD"
SQL -e "CREATE DATABASE IF NOT EXISTS $BD;
  CREATE USER IF NOT EXISTS '$USUARIO'@'localhost' IDENTIFIED BY '$CLAVE';
  CREATE USER IF NOT EXISTS '$USUARIO'@'127.0.0.1' IDENTIFIED BY '$CLAVE';
  GRANT ALL PRIVILEGES ON $BD.* TO '$USUARIO'@'localhost';
  GRANT ALL PRIVILEGES ON $BD.* TO '$USUARIO'@'127.0.0.1';"
SQL "$BD" < "$RAIZ/stubs/webshop/webshop.sql"
