#!/usr/bin/env bash
# Builds all, starts the AFIP stand-in and runs every test inside the AFIP hosts mapping (forms under Xvfb).
set -euo pipefail
cd "$(dirname "$0")"
export LANG=es_AR.UTF-8
dotnet build tests/WebServiceAFIP.Tests/WebServiceAFIP.Tests.vbproj
stubs/afip/start.sh
trap stubs/afip/stop.sh EXIT
stubs/afip/with-hosts.sh xvfb-run -a dotnet test tests/WebServiceAFIP.Tests/WebServiceAFIP.Tests.vbproj --no-build
