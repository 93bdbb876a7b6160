#!/usr/bin/env bash
# Installs what the project needs on Debian (run as root): Mono for net48, X for the forms, SQLite for the sample database.
set -euo pipefail
PKGS="locales mono-complete ca-certificates-mono xvfb xauth sqlite3 curl openssl util-linux"
if dpkg -s $PKGS >/dev/null 2>&1 && locale -a | grep -qi "es_AR.utf8"; then exit 0; fi
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
$SUDO apt-get update -qq
DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -qq $PKGS >/dev/null
grep -q "^es_AR.UTF-8" /etc/locale.gen || echo "es_AR.UTF-8 UTF-8" | $SUDO tee -a /etc/locale.gen >/dev/null
$SUDO locale-gen >/dev/null
