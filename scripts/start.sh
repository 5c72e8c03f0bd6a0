#!/bin/bash
# Arranca CALRODOR (mono) desde la carpeta del programa compilado, que tiene icono.ico y logo.png.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
export MONO_IOMAP=all LANG=es_ES.UTF-8
cd src/bin/Debug/net48
if [ -z "$DISPLAY" ]; then
    exec xvfb-run -a -s "-screen 0 1280x1024x24" mono CALRODOR.exe "$@"
fi
exec mono CALRODOR.exe "$@"
