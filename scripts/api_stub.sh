#!/bin/bash
# Sustituto de la API REST y del servidor de actualizaciones (stubs/ApiStub): lo compila y lo arranca
# en segundo plano si no está ya escuchando, y apunta a él los ajustes uriAPI y uriUpdates del
# programa en el user.config que mono lee (~/.local/share/CALRODOR/CALRODOR.exe_Url_<sha1 de la URL
# del exe>/user.config). Lo llama setup.sh tras compilar el programa.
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

CFG="${XDG_DATA_HOME:-$HOME/.local/share}/CALRODOR/CALRODOR.exe_Url_$(printf 'file://%s' "$EXE" | sha1sum | cut -c1-40)/user.config"
mkdir -p "$(dirname "$CFG")"
[ -f "$CFG" ] || cat > "$CFG" <<'XML'
<?xml version="1.0" encoding="utf-8"?>
<configuration>
  <configSections>
    <sectionGroup name="userSettings" type="System.Configuration.UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089">
      <section name="CALRODOR.My.MySettings" type="System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089" requirePermission="false" />
    </sectionGroup>
  </configSections>
  <userSettings><CALRODOR.My.MySettings>
</CALRODOR.My.MySettings></userSettings>
</configuration>
XML
# SettingsUpgraded: mono's My.Settings.Upgrade (run by Main while it is False) finds no previous
# version and blanks every setting with a default (DBR "Dsn=TPC" among them).
for s in "uriAPI=http://127.0.0.1:$PORT/api/" "uriUpdates=http://127.0.0.1:$PORT/updates" "SettingsUpgraded=True"; do
    n="${s%%=*}" v="${s#*=}"
    sed -z -E -i -e "s#<setting name=\"$n\"[^>]*>([^<]|<value[^>]*>|</value>)*</setting>\s*##" \
        -e "s#</CALRODOR.My.MySettings>#<setting name=\"$n\" serializeAs=\"String\">\n    <value>$v</value>\n  </setting>\n</CALRODOR.My.MySettings>#" "$CFG"
done
