#!/bin/bash
# Instala lo que falte, prepara las bases de datos de prueba y pasa las pruebas (xunit bajo mono).
set -e
cd "$(dirname "$0")/.."
RESET=1 bash scripts/setup.sh
export MONO_IOMAP=all LANG=es_ES.UTF-8 DOTNET_CLI_UI_LANGUAGE=en
xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests/CALRODOR.Tests/CALRODOR.Tests.vbproj -nologo "$@"
