#!/usr/bin/env bash
# Stand-in for AFIP's servers: builds it if needed and starts it in the background (HTTPS on
# 127.0.0.1:443, log afip.log, pid afip.pid); returns once it answers. Does nothing if it already runs.
cd "$(dirname "$0")" || exit 1
ok() { curl -s -o /dev/null --cacert ca.crt --resolve wsaa.afip.gov.ar:443:127.0.0.1 https://wsaa.afip.gov.ar/; }
ok && exit 0
dll=bin/Debug/net10.0/AfipStub.dll
if [ ! -f "$dll" ] || [ -n "$(find . -maxdepth 1 -newer "$dll" \( -name '*.vb' -o -name '*.vbproj' \))" ]; then
  dotnet build -nologo -v q AfipStub.vbproj >afip.log 2>&1 || { cat afip.log >&2; exit 1; }
fi
nohup dotnet "$dll" >afip.log 2>&1 &
echo $! >afip.pid
for _ in $(seq 60); do
  ok && exit 0
  kill -0 "$(cat afip.pid)" 2>/dev/null || break
  sleep 0.5
done
echo "AFIP stand-in did not start; see $PWD/afip.log" >&2
cat afip.log >&2
exit 1
