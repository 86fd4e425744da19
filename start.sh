#!/usr/bin/env bash
# Arranca LorroRex con Mono contra la MariaDB local; sin pantalla, bajo Xvfb.
set -euo pipefail
export LANG=es_ES.UTF-8
cd "$(dirname "$0")"
bash .ci/setup.sh
dotnet build src/LorroRex.vbproj -c Release -nologo -v q -clp:ErrorsOnly
cd src/bin/Release/net48
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then exec mono LorroRex.exe; else exec xvfb-run -a mono LorroRex.exe; fi
