# The SMTP server for the tests and tries: Debian's python3-aiosmtpd, keeping what it receives in a
# Maildir. Like a mail provider's server, it takes mail only after STARTTLS; it takes any login.
# Usage: smtp-server.py PORT MAILDIR CERT KEY (a certificate for localhost that Mono trusts).
# Mono's TLS offers signature algorithms that OpenSSL's default security level refuses, so the
# level is lowered for this local server.
import ssl
import sys
import threading

from aiosmtpd.controller import Controller
from aiosmtpd.handlers import Mailbox
from aiosmtpd.smtp import AuthResult

port, maildir, cert, key = sys.argv[1:5]
context = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
context.load_cert_chain(cert, key)
context.set_ciphers('DEFAULT:@SECLEVEL=0')
Controller(Mailbox(maildir), hostname='127.0.0.1', port=int(port), tls_context=context, require_starttls=True,
           authenticator=lambda *login: AuthResult(success=True)).start()
threading.Event().wait()
