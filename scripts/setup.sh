#!/bin/bash
# Prepara la máquina para arrancar o probar CALRODOR: paquetes de Debian que falten, PostgreSQL con
# las bases de datos y los orígenes ODBC (también en el registro de mono), CUPS con las colas de
# tiques y etiquetas, compilación y, si existen, los servicios de stubs/.
set -e
cd "$(dirname "$0")/.."
PKGS="mono-complete xvfb xauth postgresql postgresql-contrib odbc-postgresql unixodbc cups cups-bsd cups-client"
FALTAN=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || FALTAN="$FALTAN $p"; done
if [ -n "$FALTAN" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $FALTAN
fi
bash db/setup.sh
bash scripts/dsn-registro.sh
bash scripts/impresoras.sh
dotnet build src/CALRODOR.vbproj -v q -nologo
