#!/bin/bash
# Sustituto de la API REST y del servidor de actualizaciones (stubs/ApiStub): lo compila y lo arranca
# en segundo plano si no está ya escuchando (setup.sh apunta a él los ajustes uriAPI y uriUpdates).
# Lo llama setup.sh tras compilar el programa.
# Entorno: CALRODOR_STUB_PORT (8800); CALRODOR_STUB_VERSION, la versión que anuncia updates.txt (por
# defecto la del CALRODOR.exe compilado: no hay actualización; con otra, el programa la ofrece y
# descarga setup_<versión>.exe de stubs/ApiStub/updates/). Para cambiarla, parar el sustituto
# (kill "$(cat stubs/ApiStub/bin/apistub-<puerto>.pid)") y volver a ejecutar este script.
set -e
cd "$(dirname "$0")/.."
PORT="${CALRODOR_STUB_PORT:-8800}"
EXE="$(pwd -P)/src/bin/Debug/net48/CALRODOR.exe"
escucha() { (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; }
if ! escucha; then
    dotnet build stubs/ApiStub/ApiStub.vbproj -v q -nologo
    mkdir -p stubs/ApiStub/updates
    cd stubs/ApiStub
    setsid mono bin/Debug/net48/ApiStub.exe "$PORT" "${CALRODOR_STUB_VERSION:-$EXE}" updates \
        </dev/null >>"bin/apistub-$PORT.log" 2>&1 &
    echo $! > "bin/apistub-$PORT.pid"
    cd - >/dev/null
    for _ in $(seq 1 40); do escucha && break; sleep 0.25; done
    escucha || { echo "ApiStub no arranca: stubs/ApiStub/bin/apistub-$PORT.log" >&2; exit 1; }
fi

