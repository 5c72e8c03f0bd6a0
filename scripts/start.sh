#!/bin/bash
# Arranca CALRODOR (mono) desde la carpeta del programa compilado, que tiene icono.ico y logo.png.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
# --tpv deja la instalación como punto de venta (ajuste TPV del user.config; sin él, el ajuste queda
# como esté) y, si aún no los tiene, el ancho del tique y los códigos de apertura del cajón.
if [ "${1:-}" = "--tpv" ]; then
    shift
    python3 scripts/settings.py src/bin/Debug/net48/CALRODOR.exe TPV=True \
        --default TicketCharNum=40 DrawerCodes=27,112,0,25,250
    # Sin impresora de tiques elegida (Tiquet.dat junto al programa), la demostración usa la cola
    # Tiquet: el fichero lo escribe el propio PrinterClass del programa, como al elegirla.
    if [ ! -f src/bin/Debug/net48/Tiquet.dat ]; then
        (cd src/bin/Debug/net48 && csharp -r:CALRODOR.exe -r:System.Windows.Forms.dll -r:System.Drawing.dll -e '
            var p = new CALRODOR.PrinterClass("Tiquet");
            var f = System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance;
            p.GetType().GetField("iDataPath", f).SetValue(p, System.Environment.CurrentDirectory);
            p.GetType().GetMethod("SerializePrinterSettings", f).Invoke(p, new object[] { new System.Drawing.Printing.PrinterSettings { PrinterName = "Tiquet" } });')
    fi
fi
export MONO_IOMAP=all LANG=es_ES.UTF-8
cd src/bin/Debug/net48
if [ -z "$DISPLAY" ]; then
    # Sin gestor de ventanas Mono no maximiza las ventanas; las de almacén piden pantalla ancha.
    exec xvfb-run -a -s "-screen 0 1920x1080x24" sh -c 'openbox & exec mono CALRODOR.exe "$@"' sh "$@"
fi
exec mono CALRODOR.exe "$@"
