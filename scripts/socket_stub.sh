#!/bin/bash
# Sustituto del servicio central que recibe los clientes nuevos por socket (stubs/SocketStub): lo
# compila y lo arranca en segundo plano si no está ya escuchando en 127.0.0.1 (setup.sh apunta a él el
# ajuste SocketHost; el puerto del programa es el 9999 de modMain). Lo llama setup.sh tras compilar.
# Entorno: CALRODOR_SOCKET_PORT (9999), el puerto en que escucha (las pruebas lo leen también).
# Para pararlo: kill "$(cat stubs/SocketStub/bin/socketstub-<puerto>.pid)".
set -e
cd "$(dirname "$0")/.."
PORT="${CALRODOR_SOCKET_PORT:-9999}"
escucha() { (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; }
if ! escucha; then
    dotnet build stubs/SocketStub/SocketStub.vbproj -v q -nologo
    setsid mono stubs/SocketStub/bin/Debug/net48/SocketStub.exe "$PORT" \
        </dev/null >>"stubs/SocketStub/bin/socketstub-$PORT.log" 2>&1 &
    echo $! > "stubs/SocketStub/bin/socketstub-$PORT.pid"
    for _ in $(seq 1 40); do escucha && break; sleep 0.25; done
    escucha || { echo "SocketStub no arranca: stubs/SocketStub/bin/socketstub-$PORT.log" >&2; exit 1; }
fi
