#!/usr/bin/env bash
# Installs (Debian packages) and starts on this machine what the program and its tests need.
set -euo pipefail
cd "$(dirname "$0")/.."

PKGS="mono-complete xvfb xauth postgresql vsftpd firebird3.0-server python3-aiosmtpd openssl ca-certificates-mono"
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

# Firebird 3 on 127.0.0.1:3050, the Millennium ERP's database (App.config's MILLENNIUM_* strings): SYSDBA's
# password "eldalor" (the package sets a random one) and the database made by stubs/Millennium/millennium.sql.
service firebird3.0 start >/dev/null
until (exec 3<>/dev/tcp/127.0.0.1/3050) 2>/dev/null; do sleep 1; done
if ! gsec -user SYSDBA -password eldalor -display SYSDBA >/dev/null 2>&1; then
  . /etc/firebird/3.0/SYSDBA.password
  gsec -user SYSDBA -password "$ISC_PASSWORD" -modify SYSDBA -pw eldalor
  sed -i 's/^ISC_PASSWORD=.*/ISC_PASSWORD="eldalor"/' /etc/firebird/3.0/SYSDBA.password
fi
if [ ! -f /var/lib/firebird/eldalor/millennium.fdb ]; then
  install -d -o firebird -g firebird /var/lib/firebird/eldalor
  isql-fb -q -user SYSDBA -password eldalor -i stubs/Millennium/millennium.sql
fi

# The shop's catalogue API stand-in (stubs/VtexCatalogo) on App.config's vtexUrl, in the background.
vtex=$(grep -o 'key="vtexUrl" value="[^"]*"' src/App.config | cut -d'"' -f4)
porta=$(echo "$vtex" | sed -E 's#.*:([0-9]+)/?$#\1#')
if ! (exec 3<>/dev/tcp/127.0.0.1/"$porta") 2>/dev/null; then
  dotnet build stubs/VtexCatalogo/VtexCatalogo.vbproj -nologo -v q >/dev/null
  setsid nohup mono stubs/VtexCatalogo/bin/Debug/net48/VtexCatalogo.exe >/tmp/vtex-catalogo.log 2>&1 < /dev/null &
  until (exec 3<>/dev/tcp/127.0.0.1/"$porta") 2>/dev/null; do sleep 1; done
fi

# SMTP on 127.0.0.1:2525 (cfg_email_envio): scripts/smtp.py, STARTTLS on a self-signed certificate
# that Mono trusts; the mail lands in /var/lib/eldalor-smtp/Maildir.
smtp=/var/lib/eldalor-smtp
if ! (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then
  mkdir -p $smtp
  [ -f $smtp/cert.pem ] || openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=127.0.0.1 \
    -addext "subjectAltName=DNS:127.0.0.1,DNS:localhost,IP:127.0.0.1" -keyout $smtp/key.pem -out $smtp/cert.pem 2>/dev/null
  if ! cmp -s $smtp/cert.pem /usr/local/share/ca-certificates/eldalor-smtp.crt; then
    cp $smtp/cert.pem /usr/local/share/ca-certificates/eldalor-smtp.crt
    update-ca-certificates >/dev/null 2>&1
  fi
  # OpenSSL 3's defaults refuse the TLS that Mono's SmtpClient offers.
  printf '%s\n' 'openssl_conf = openssl_init' '[openssl_init]' 'ssl_conf = ssl_sect' '[ssl_sect]' \
    'system_default = system_default_sect' '[system_default_sect]' 'MinProtocol = TLSv1' \
    'CipherString = DEFAULT@SECLEVEL=0' > $smtp/openssl.cnf
  OPENSSL_CONF=$smtp/openssl.cnf setsid /usr/bin/python3 scripts/smtp.py 2525 $smtp/cert.pem $smtp/key.pem \
    $smtp/Maildir </dev/null >$smtp/log 2>&1 &
  for _ in $(seq 100); do (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null && break; sleep 0.2; done
fi
