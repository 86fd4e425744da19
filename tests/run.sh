#!/usr/bin/env bash
# Compila el programa y sus pruebas y las ejecuta con Mono bajo Xvfb.
set -euo pipefail
export LANG=es_ES.UTF-8
cd "$(dirname "$0")/.."
bash .ci/setup.sh
dotnet build tests/LorroRex.Tests.vbproj -c Release -nologo -v q -clp:ErrorsOnly
salida=tests/bin/Release/net48
cp -n "$HOME"/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$salida"/ 2>/dev/null || true
cd "$salida"
set +e
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe LorroRex.Tests.dll -noappdomain -noshadow -parallel none > xunit.log 2>&1
rc=$?
set -e
grep -vE "^\s*$" xunit.log | tail -40
linea=$(grep -E "Total: [0-9]+" xunit.log | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$linea")
fallos=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$linea")
echo "$((total - fallos)) passed, $fallos failed"
[ "$rc" -eq 0 ] && [ -n "$linea" ]
