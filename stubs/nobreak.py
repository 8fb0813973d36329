#!/usr/bin/env python3
"""Stand-in for the UPS (nobreak): a simulator that Power NT talks to as it would to the device.

It owns a pseudo-terminal and links it into the state folder ($POWERNT_STATE, default: the working
folder, which is the program's folder when started as the README says):
  serial    COM<n> answers the text protocol: Q1, F, T, TL, Tnn, CT, Q, Snn, SnnRnnnn, C (each
            ended by CR)
  standard  COM<n> only carries the contact lines, which the serial-lines stand-in in winapi.c
            reads from the state: CTS low = mains failure, DCD low = low battery
  usb       the same commands in HID reports: output reports of 16 bytes (0, length, command,
            CR), answers in input reports of 9 bytes (0, count, up to 7 characters); the device is
            published in hid-device for the Windows API stand-in, with its Vendor and Product ID
Its readings and flags live in nobreak.ini in the same folder; edit it while it runs, or use
"nobreak.py set key=value ...". A reading set to @ is one the UPS cannot give; ligado=0 switches
the UPS off: a serial UPS stops answering, a Standard one drops CTS and DCD, a USB one leaves the
bus until ligado=1. Test and beeper commands change the state; every other command than Q1 and F is kept
in ultimo_comando.

  nobreak.py run serial|standard|usb [port]
  nobreak.py set key=value ...
"""
import os, select, signal, sys, time, tty

PASTA = os.environ.get("POWERNT_STATE") or "."
ESTADO = os.path.join(PASTA, "nobreak.ini")
PADRAO = [("ligado", "1"), ("tensao_entrada", "220.0"), ("tensao_entrada2", "220.0"), ("tensao_saida", "220.0"),
          ("carga", "35"), ("frequencia", "60.0"), ("tensao_bateria", "27.0"), ("temperatura", "30.0"),
          ("falha_rede", "0"), ("bateria_baixa", "0"), ("bypass", "0"), ("falha_ups", "0"), ("standby", "0"),
          ("teste", "0"), ("shutdown", "0"), ("beep", "1"), ("nominal_saida", "220.0"), ("nominal_corrente", "4"),
          ("nominal_bateria", "24.00"), ("nominal_frequencia", "60.0"), ("vendor_id", "0483"), ("product_id", "0035"),
          ("rts", "0"), ("dtr", "0"), ("ultimo_comando", "")]
BITS = ["falha_rede", "bateria_baixa", "bypass", "falha_ups", "standby", "teste", "shutdown", "beep"]
ENTRADA, SAIDA = 9, 16


def le():
    estado = dict(PADRAO)
    if os.path.exists(ESTADO):
        for linha in open(ESTADO):
            if "=" in linha and not linha.startswith("#"):
                chave, valor = linha.rstrip("\n").split("=", 1)
                estado[chave.strip()] = valor.strip()
    return estado


def grava(**mudancas):
    estado = le()
    estado.update({k: str(v) for k, v in mudancas.items()})
    temp = ESTADO + ".tmp"
    with open(temp, "w") as f:
        f.writelines("%s=%s\n" % item for item in estado.items())
    os.replace(temp, ESTADO)


def campo(valor, inteiros):
    """A reading as the UPS sends it: 220.0 -> "220.0" (3 integer digits), @ -> "@@@.@"."""
    if valor.strip() == "@":
        return "@" * inteiros + ".@"
    return "%0*.1f" % (inteiros + 2, float(valor))


def resposta(comando, estado, prazo):
    """The answer to one command, or None; commands that change the UPS change the state."""
    if comando == "Q1":
        return "(%s %s %s %s %s %s %s %s" % (
            campo(estado["tensao_entrada"], 3), campo(estado["tensao_entrada2"], 3), campo(estado["tensao_saida"], 3),
            "@@@" if estado["carga"].strip() == "@" else "%03d" % int(estado["carga"]),
            campo(estado["frequencia"], 2), campo(estado["tensao_bateria"], 2), campo(estado["temperatura"], 2),
            "".join("1" if estado[b] == "1" else "0" for b in BITS))
    if comando == "F":
        return "#%s %03d %s %s" % (campo(estado["nominal_saida"], 3), int(estado["nominal_corrente"]),
                                   estado["nominal_bateria"], campo(estado["nominal_frequencia"], 2))
    mudancas = {"ultimo_comando": comando}
    if comando == "T":
        mudancas["teste"] = 1; prazo["teste"] = time.time() + 10
    elif comando == "TL":
        mudancas["teste"] = 1; prazo["teste"] = "bateria_baixa"
    elif comando.startswith("T") and comando[1:].isdigit():
        mudancas["teste"] = 1; prazo["teste"] = time.time() + 60 * int(comando[1:])
    elif comando == "CT":
        mudancas["teste"] = 0; prazo.pop("teste", None)
    elif comando == "Q":
        mudancas["beep"] = 0 if estado["beep"] == "1" else 1
    elif comando.startswith("S"):
        mudancas["shutdown"] = 1
    elif comando == "C":
        mudancas["shutdown"] = 0
    grava(**mudancas)
    return None


def run(modo, porta):
    if not os.path.exists(ESTADO):
        grava()
    publicado = os.path.join(PASTA, "hid-device" if modo == "usb" else "COM%d" % porta)
    pty = []

    def abre():
        mestre, escravo = os.openpty()
        tty.setraw(escravo)
        caminho = os.ttyname(escravo)
        if os.path.lexists(publicado):
            os.remove(publicado)
        if modo == "usb":
            estado = le()
            with open(publicado, "w") as f:
                f.write("%s %s %s %d %d\n" % (caminho, estado["vendor_id"], estado["product_id"], ENTRADA, SAIDA))
        else:
            os.symlink(caminho, publicado)
        pty[:] = [mestre, escravo]
        print("nobreak: %s on %s (%s)" % (modo, publicado, caminho), flush=True)

    def fecha():
        if os.path.lexists(publicado):
            os.remove(publicado)
        for fd in pty:
            os.close(fd)
        pty[:] = []

    def sai(*_):
        fecha()
        sys.exit(0)
    signal.signal(signal.SIGTERM, sai)
    signal.signal(signal.SIGINT, sai)

    abre()
    recebido, prazo = b"", {}
    while True:
        # A USB UPS that is switched off leaves the bus: the device goes away until it is back on.
        if modo == "usb" and (le()["ligado"] == "1") != bool(pty):
            fecha() if pty else abre()
            recebido = b""
        pronto, _, _ = select.select(pty[:1], [], [], 0.2)
        fim = prazo.get("teste")
        if fim is not None and ((fim == "bateria_baixa" and le()["bateria_baixa"] == "1") or (fim != "bateria_baixa" and time.time() > fim)):
            prazo.pop("teste"); grava(teste=0)
        if not pronto:
            continue
        mestre = pty[0]
        dados = os.read(mestre, 1024)
        if modo == "usb":
            # Each output report: report ID, count of bytes that follow, command, CR.
            recebido += dados
            comandos = []
            while len(recebido) >= SAIDA:
                relatorio, recebido = recebido[:SAIDA], recebido[SAIDA:]
                comandos.append(relatorio[2:2 + relatorio[1]].split(b"\r")[0])
        else:
            recebido += dados
            *comandos, recebido = recebido.split(b"\r")
        for comando in comandos:
            estado = le()
            texto = resposta(comando.decode("ascii", "replace").strip(), estado, prazo)
            if texto is None or estado["ligado"] != "1" or modo == "standard":
                continue
            bruto = (texto + "\r").encode("ascii")
            if modo == "usb":
                bruto = b"".join(bytes([0, len(bruto[i:i + 7])]) + bruto[i:i + 7].ljust(7, b"\0") for i in range(0, len(bruto), 7))
            os.write(mestre, bruto)


if __name__ == "__main__":
    if len(sys.argv) >= 3 and sys.argv[1] == "run" and sys.argv[2] in ("serial", "standard", "usb"):
        run(sys.argv[2], int(sys.argv[3]) if len(sys.argv) > 3 else 1)
    elif len(sys.argv) >= 3 and sys.argv[1] == "set":
        grava(**dict(a.split("=", 1) for a in sys.argv[2:]))
    else:
        sys.exit(__doc__)
