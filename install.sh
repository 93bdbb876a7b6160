#!/usr/bin/env bash
# Installs what the project needs on Debian (run as root): Mono for net48, X for the forms, SQLite for the sample database.
set -euo pipefail
PKGS="mono-complete ca-certificates-mono xvfb xauth sqlite3 curl openssl util-linux"
if dpkg -s $PKGS >/dev/null 2>&1; then exit 0; fi
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
$SUDO apt-get update -qq
DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -qq $PKGS
