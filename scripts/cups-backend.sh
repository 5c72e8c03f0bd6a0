#!/bin/sh
# Backend "calrodor" de CUPS (scripts/impresoras.sh lo copia a /usr/lib/cups/backend/calrodor):
# guarda cada trabajo, tal cual llega a la cola, en la carpeta de su URI, calrodor:/CARPETA,
# como CARPETA/<número de trabajo>.prn.
if [ $# -eq 0 ]; then
    echo 'file calrodor "Unknown" "CALRODOR: trabajos a fichero"'
    exit 0
fi
umask 022
CARPETA="${DEVICE_URI#calrodor:}"
mkdir -p "$CARPETA"
if [ -n "$6" ]; then
    cat "$6" > "$CARPETA/$1.prn"
else
    cat > "$CARPETA/$1.prn"
fi
