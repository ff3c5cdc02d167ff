#!/usr/bin/env bash
# Installs (Debian packages) and starts on this machine what the program and its tests need.
set -euo pipefail
cd "$(dirname "$0")/.."

PKGS="mono-complete xvfb xauth postgresql vsftpd"
missing=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

# PostgreSQL on 127.0.0.1:5432, role eldalor (App.config's connection strings).
service postgresql start >/dev/null
until su postgres -c "pg_isready -q -h 127.0.0.1"; do sleep 1; done
su postgres -c "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname='eldalor'\"" | grep -q 1 ||
  su postgres -c "psql -qc \"CREATE ROLE eldalor LOGIN SUPERUSER PASSWORD 'eldalor'\""

# FTP (vsftpd) on 127.0.0.1:21: local user eldalorftp (App.config's ftpLogin/ftpPass), chrooted in
# its home, which holds CfgFTP's folders.
id eldalorftp >/dev/null 2>&1 || useradd -m -d /srv/eldalorftp -s /bin/bash eldalorftp
echo 'eldalorftp:eldalor' | chpasswd
for d in ELDALOR2 ELDALOR2Desenvolvimento ELDALOR2LogImagens; do
  install -d -o eldalorftp -g eldalorftp /srv/eldalorftp/galrovio/$d
done
chown eldalorftp:eldalorftp /srv/eldalorftp/galrovio
mkdir -p /var/run/vsftpd/empty
# (Debian's own service, with its default configuration, is stopped if the package started it.)
if ! pgrep -f "vsftpd .*scripts/vsftpd.conf" >/dev/null; then
  service vsftpd stop >/dev/null 2>&1 || true
  vsftpd "$PWD/scripts/vsftpd.conf"
fi
