#!/usr/bin/env bash
# Stand-in for AFIP's servers: runs CMD... with wsaa.afip.gov.ar and servicios1.afip.gov.ar mapped to
# the stand-in (127.0.0.1, private hosts file in a mount namespace; needs root) and its CA trusted by Mono.
dir=$(cd "$(dirname "$0")" && pwd)
cert-sync --user "$dir/ca.crt" >/dev/null || exit 1
hosts=$(mktemp)
{ cat /etc/hosts; echo "127.0.0.1 wsaa.afip.gov.ar servicios1.afip.gov.ar"; } >"$hosts"
unshare -m sh -c 'mount --bind "$0" /etc/hosts && exec "$@"' "$hosts" "$@"
rc=$?
rm -f "$hosts"
exit $rc
