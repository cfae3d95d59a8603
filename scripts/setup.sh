#!/usr/bin/env bash
# Installs the Debian packages the site needs; does nothing when all are present.
set -euo pipefail
PKGS=(mono-complete sqlite3 mono-fastcgi-server4 nginx-light libjs-jquery libjs-jquery-ui)
missing=()
for p in "${PKGS[@]}"; do
  dpkg -s "$p" 2>/dev/null | grep -q '^Status: install ok installed' || missing+=("$p")
done
[ ${#missing[@]} -eq 0 ] && exit 0
SUDO=; [ "$(id -u)" -ne 0 ] && SUDO=sudo
export DEBIAN_FRONTEND=noninteractive
$SUDO apt-get update -q
$SUDO apt-get install -y -q "${missing[@]}" </dev/null
