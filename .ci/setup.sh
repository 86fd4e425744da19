#!/usr/bin/env bash
# Instala lo que el programa necesita en Debian, arranca MariaDB con la base de datos local y
# deja una impresora PDF.
set -euo pipefail
cd "$(dirname "$0")/.."
paquetes="mono-complete openssl xvfb xauth mariadb-server mariadb-client odbc-mariadb unixodbc cups printer-driver-cups-pdf cups-bsd poppler-utils"
faltan=""
for p in $paquetes; do dpkg -s "$p" >/dev/null 2>&1 || faltan="$faltan $p"; done
if [ -n "$faltan" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $faltan >/dev/null
fi
bash .ci/db.sh
# Impresora: CUPS con cups-pdf (los PDF quedan en ~/PDF), predeterminada.
pgrep -x cupsd >/dev/null || cupsd
for _ in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null
lpadmin -d PDF
# Puerto de la impresora en el registro (Mono lo guarda en carpetas), que el cajón portamonedas consulta.
d="/etc/mono/registry/LocalMachine/software/microsoft/windows nt/currentversion/print/printers/pdf"
mkdir -p "$d" && printf '<values>\n<value name="port"\ntype="string">cups-pdf:/</value>\n</values>\n' > "$d/values.xml"
# Pasarela SMS de pruebas (stubs/PasarelaSMS): el programa llega a ella como proxy HTTP (http_proxy), que
# termina el túnel HTTPS con un certificado hecho aquí para el nombre de la pasarela, de confianza para Mono.
if ! (exec 3<>/dev/tcp/127.0.0.1/8089) 2>/dev/null; then
  dotnet build stubs/PasarelaSMS/PasarelaSMS.vbproj -c Release -nologo -v q -clp:ErrorsOnly >/dev/null
  s="$HOME/LorroRex/SMS"
  mkdir -p "$s"
  if [ ! -f "$s/pasarela.pfx" ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -keyout "$s/pasarela.key" -out "$s/pasarela.pem" -days 3650 -subj "/CN=gateway.sitconsulting.biz" -addext "subjectAltName=DNS:gateway.sitconsulting.biz" 2>/dev/null
    openssl pkcs12 -export -in "$s/pasarela.pem" -inkey "$s/pasarela.key" -out "$s/pasarela.pfx" -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
    cert-sync --user "$s/pasarela.pem" >/dev/null
  fi
  setsid nohup mono stubs/PasarelaSMS/bin/Release/net48/PasarelaSMS.exe 8089 "$s/enviados.txt" "$s/pasarela.pfx" >/dev/null 2>&1 < /dev/null &
fi
# Servidor web de la tienda (stubs/TiendaWeb): sirve las fotos de ~/LorroRex/TiendaWeb en 127.0.0.1:8087.
if ! (exec 3<>/dev/tcp/127.0.0.1/8087) 2>/dev/null; then
  dotnet build stubs/TiendaWeb/TiendaWeb.vbproj -c Release -nologo -v q -clp:ErrorsOnly >/dev/null
  mkdir -p "$HOME/LorroRex/TiendaWeb/img/p"
  setsid nohup mono stubs/TiendaWeb/bin/Release/net48/TiendaWeb.exe "$HOME/LorroRex/TiendaWeb" 8087 >/dev/null 2>&1 < /dev/null &
fi
