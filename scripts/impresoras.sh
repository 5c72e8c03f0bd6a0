#!/bin/bash
# Servidor CUPS con las dos colas del programa, que guardan cada trabajo en un fichero:
#   Tiquet     (tiques y códigos del cajón)  -> /var/spool/calrodor/Tiquet/<trabajo>.prn
#   Etiquetas  (etiquetas)                    -> /var/spool/calrodor/Etiquetas/<trabajo>.prn
# Los trabajos quedan tal cual llegan: PostScript lo que imprime el programa, bytes en bruto lo que
# manda RawPrinterHelper (lp -o raw). Sin systemd: arranca cupsd si no corre. Idempotente; como root.
set -e
cd "$(dirname "$0")"
export LC_ALL=C
SALIDA=/var/spool/calrodor
install -m 0700 cups-backend.sh /usr/lib/cups/backend/calrodor
# Las carpetas de las colas existen desde el principio (las pruebas las leen antes del primer trabajo).
mkdir -p /run/cups "$SALIDA/Tiquet" "$SALIDA/Etiquetas"
corre() { lpstat -r 2>/dev/null | grep -q "scheduler is running"; }
if ! corre; then
    cupsd
    for _ in $(seq 1 30); do corre && break; sleep 0.5; done
fi
for COLA in Tiquet Etiquetas; do
    if ! lpstat -v "$COLA" 2>/dev/null | grep -q "calrodor:$SALIDA/$COLA"; then
        lpadmin -p "$COLA" -E -v "calrodor:$SALIDA/$COLA" -o printer-is-shared=false
    fi
    cupsenable "$COLA"
    cupsaccept "$COLA"
done
lpstat -d 2>/dev/null | grep -q ": Tiquet" || lpadmin -d Tiquet
