#!/usr/bin/env bash
# Arranca LorroRex con Mono contra la MariaDB local; sin pantalla, bajo Xvfb.
set -euo pipefail
export LANG=es_ES.UTF-8
cd "$(dirname "$0")"
bash .ci/setup.sh
# El dominio de la tienda web (parámetros) apunta al servidor de fotos de esta máquina si no tiene otro.
mariadb -uroot lorrorexdat -e "UPDATE tpv_parametros SET Dominio='http://127.0.0.1:8087' WHERE TRIM(Dominio)=''" 2>/dev/null || true
dotnet build src/LorroRex.vbproj -c Release -nologo -v q -clp:ErrorsOnly
cd src/bin/Release/net48
export MONO_IOMAP=all http_proxy=http://127.0.0.1:8089
if [ -n "${DISPLAY:-}" ]; then exec mono LorroRex.exe; else exec xvfb-run -a mono LorroRex.exe; fi
