#!/bin/bash
# Prepara la máquina para arrancar o probar CALRODOR: paquetes de Debian que falten, PostgreSQL con
# las bases de datos y los orígenes ODBC (también en el registro de mono), CUPS con las colas de
# tiques y etiquetas, compilación y, si existen, los servicios de stubs/.
set -e
cd "$(dirname "$0")/.."
PKGS="mono-complete xvfb xauth openbox postgresql postgresql-contrib odbc-postgresql unixodbc cups cups-bsd cups-client xdg-utils xpdf"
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
bash scripts/api_stub.sh
bash scripts/socket_stub.sh
# Ajustes de la instalación (user.config de Mono): orígenes de datos, direcciones de la API y de las
# actualizaciones (el sustituto de stubs/ApiStub) y, para la demostración, la empresa, el almacén y
# el centro si aún no están puestos. SettingsUpgraded evita el Upgrade() del arranque, que en Mono
# deja vacíos los ajustes que tienen valor por defecto. SocketHost: el servicio de clientes, el
# sustituto de stubs/SocketStub.
PORT="${CALRODOR_STUB_PORT:-8800}"
python3 scripts/settings.py src/bin/Debug/net48/CALRODOR.exe SettingsUpgraded=True DBR=Dsn=TPC DBL=Dsn=TPV \
    "uriAPI=http://127.0.0.1:$PORT/api/" "uriUpdates=http://127.0.0.1:$PORT/updates" SocketHost=127.0.0.1 \
    --default Company=1 Warehouse=1 Centre=1 language=es NumReg=20 NumReg2=20 DefaultMeasure=16
