#!/bin/bash
# Da de alta los orígenes de datos de odbc.ini (el que escribe db/setup.sh: $ODBCINI, por omisión
# ~/.odbc.ini) en el registro que emula mono, HKLM\SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources, de
# donde la configuración (frmConfig, CargaDSN) saca la lista. Mono guarda HKLM en /etc/mono/registry,
# una carpeta por clave (en minúsculas) con sus valores en values.xml; el valor es el driver.
set -e
INI="${ODBCINI:-$HOME/.odbc.ini}"
CLAVE="/etc/mono/registry/LocalMachine/software/odbc/odbc.ini/odbc data sources"
mkdir -p "$CLAVE"
{
    echo "<values>"
    awk '
        function xml(s) { gsub(/&/, "\\&amp;", s); gsub(/</, "\\&lt;", s); gsub(/>/, "\\&gt;", s); gsub(/"/, "\\&quot;", s); return s }
        function sale() { if (dsn != "") printf "<value name=\"%s\"\ntype=\"string\">%s</value>\n", xml(dsn), xml(driver) }
        /^[ \t]*\[/ { sale(); dsn = $0; gsub(/^[ \t]*\[|\][ \t]*$/, "", dsn); driver = ""
                      if (dsn == "ODBC" || dsn == "ODBC Data Sources") dsn = ""; next }
        /^[ \t]*Driver[ \t]*=/ { driver = $0; sub(/^[^=]*=[ \t]*/, "", driver); sub(/[ \t\r]*$/, "", driver) }
        END { sale() }' "$INI"
    echo "</values>"
} > "$CLAVE/values.xml"
