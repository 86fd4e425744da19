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
# Mono puede caerse al final, al finalizar formularios ya sin pantalla: cuenta el resumen de xunit.
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe LorroRex.Tests.dll -noappdomain -noshadow -parallel none "$@" > xunit.log 2>&1 || true
sed -n '/^  Starting:/,/=== TEST EXECUTION SUMMARY ===/p' xunit.log | grep -vE "^\s*$|Gtk-WARNING|fallback 'C' locale"
linea=$(grep -E "Total: [0-9]+" xunit.log | tail -1)
[ -n "$linea" ] || { tail -40 xunit.log; echo "0 passed, 1 failed"; exit 1; }
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$linea")
errores=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$linea")
fallos=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$linea")
saltadas=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$linea")
echo "$((total - fallos - saltadas)) passed, $((fallos + errores)) failed"
[ "$fallos" -eq 0 ] && [ "$errores" -eq 0 ]
