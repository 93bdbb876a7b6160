#!/usr/bin/env bash
# Builds, starts the AFIP stand-in, makes a fresh sample data dir and opens the program on it.
set -euo pipefail
cd "$(dirname "$0")"
stubs/afip/stop.sh
dotnet build FacturaElectronica/src/WebServiceAFIP.vbproj
stubs/afip/start.sh
DIR=$(mktemp -d /tmp/facturacion.XXXXXX)
mkdir -p "$DIR/bases"
sed "s|CERTPATH|$PWD/stubs/afip/firma.p12|" stubs/vfpoledb/correo.sql | sqlite3 "$DIR/bases/correo.dbc"
echo "Datos: $DIR/"
export LANG=es_AR.UTF-8
X=""; [ -n "${DISPLAY:-}" ] || X="xvfb-run -a"
exec stubs/afip/with-hosts.sh $X mono FacturaElectronica/src/bin/Debug/net48/FacturaElectronica.exe "$DIR/"
