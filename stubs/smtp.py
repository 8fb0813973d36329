#!/usr/bin/python3
"""Not a stand-in: starts aiosmtpd, the SMTP server of Debian's python3-aiosmtpd package, on
127.0.0.1 so that Power NT's e-mails can be sent and read here. Each message received is written
to $POWERNT_STATE/email/<n>.eml. With a user and password, the server offers AUTH LOGIN/PLAIN
(without TLS, on loopback only) and accepts only that pair; any other gets the 535 reply.

  /usr/bin/python3 stubs/smtp.py PORT [USER PASSWORD]
"""
import os, sys, time
from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult

PASTA = os.path.join(os.environ.get("POWERNT_STATE") or ".", "email")


class Caixa:
    async def handle_DATA(self, server, session, envelope):
        os.makedirs(PASTA, exist_ok=True)
        nome = os.path.join(PASTA, "%d.eml" % len(os.listdir(PASTA)))
        with open(nome, "wb") as f:
            f.write(b"X-Envelope-To: " + ", ".join(envelope.rcpt_tos).encode() + b"\r\n")
            f.write(b"X-Auth: " + (session.authenticated and b"yes" or b"no") + b"\r\n")
            f.write(envelope.original_content)
        return "250 OK"


def confere(usuario, senha):
    def autentica(server, session, envelope, mechanism, auth_data):
        ok = auth_data.login.decode() == usuario and auth_data.password.decode() == senha
        return AuthResult(success=ok, handled=False)
    return autentica


porta = int(sys.argv[1])
opcoes = {}
if len(sys.argv) == 4:
    opcoes = dict(authenticator=confere(sys.argv[2], sys.argv[3]), auth_require_tls=False, auth_required=True)
Controller(Caixa(), hostname="127.0.0.1", port=porta, **opcoes).start()
print("smtp: 127.0.0.1:%d" % porta, flush=True)
while True:
    time.sleep(3600)
