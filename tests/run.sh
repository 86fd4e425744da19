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
# Cada clase de pruebas corre en su propio proceso: Mono puede caerse al final, al finalizar formularios
# ya sin pantalla, así que se cuentan los resúmenes de xunit. Una clase que pasa de 20 minutos se corta.
clases=$(ls ../../../*Tests.vb | xargs -n1 basename | sed 's/\.vb$//')
[ $# -gt 0 ] && clases=UNA
total=0; fallos=0; saltadas=0
for c in $clases; do
  if [ "$c" = UNA ]; then filtro=("$@"); else filtro=(-class "LorroRex.Tests.$c"); fi
  MONO_IOMAP=all http_proxy=http://127.0.0.1:8089 timeout -k 30 1200 xvfb-run -a mono xunit.console.exe LorroRex.Tests.dll -noappdomain -noshadow -parallel none "${filtro[@]}" > xunit.log 2>&1 || true
  sed -n '/^  Starting:/,/=== TEST EXECUTION SUMMARY ===/p' xunit.log | grep -vE "^\s*$|Gtk-WARNING|fallback 'C' locale|Starting:|Finished:|SUMMARY" || true
  linea=$(grep -E "Total: [0-9]+" xunit.log | tail -1)
  if [ -z "$linea" ]; then echo "$c: el proceso de pruebas no terminó"; tail -20 xunit.log; fallos=$((fallos + 1)); continue; fi
  echo "$c: ${linea##*LorroRex.Tests  }"
  n() { sed -E "s/.*$1: ([0-9]+).*/\1/" <<<"$linea"; }
  total=$((total + $(n Total))); fallos=$((fallos + $(n Failed) + $(n Errors))); saltadas=$((saltadas + $(n Skipped)))
done
echo "$((total - fallos - saltadas)) passed, $fallos failed"
[ "$fallos" -eq 0 ]
