#!/usr/bin/env bash
# Instala lo que el programa necesita en Debian y arranca MariaDB con la base de datos local.
set -euo pipefail
cd "$(dirname "$0")/.."
paquetes="mono-complete xvfb xauth mariadb-server mariadb-client odbc-mariadb unixodbc cups cups-pdf cups-bsd"
faltan=""
for p in $paquetes; do dpkg -s "$p" >/dev/null 2>&1 || faltan="$faltan $p"; done
if [ -n "$faltan" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $faltan >/dev/null
fi
bash .ci/db.sh
