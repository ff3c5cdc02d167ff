#!/usr/bin/python3
# SMTP server for the program's e-mails (GalrovioMod.enviarEmail, cfg_email_envio), started by
# scripts/services.sh: aiosmtpd with STARTTLS on the given certificate, AUTH accepted for any login,
# mail kept in a Maildir.  Usage: smtp.py PORT CERT KEY MAILDIR
import ssl
import sys
import threading

from aiosmtpd.controller import Controller
from aiosmtpd.handlers import Mailbox
from aiosmtpd.smtp import AuthResult

porta, cert, chave, maildir = int(sys.argv[1]), sys.argv[2], sys.argv[3], sys.argv[4]
tls = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
tls.load_cert_chain(cert, chave)
Controller(Mailbox(maildir), hostname="127.0.0.1", port=porta, tls_context=tls,
           authenticator=lambda *args: AuthResult(success=True)).start()
threading.Event().wait()
