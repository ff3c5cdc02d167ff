#!/usr/bin/env bash
# Installs (Debian packages) and starts on this machine what the program and its tests need.
set -euo pipefail
cd "$(dirname "$0")/.."

PKGS="mono-complete xvfb xauth"
missing=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
