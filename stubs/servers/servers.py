# Stand-in for the outside servers the program names (vendor web/update/download, cloud FTP, SMTP relay): loopback only.
import asyncio, datetime, http.server, os, sys, threading
from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer

ROOT = sys.argv[1]
HTTP_PORT, FTP_PORT, SMTP_PORT, PASV = 18480, 18021, 18025, range(18100, 18120)
FTP_USERS = [("<FTP_USER>", "<FTP_PASSWORD>"), ("ftpuser", "<FTP_PASSWORD>")]  # the logins the program passes
FTP_DIRS = ["cloud/public_html/kob8/" + p + "/" + s for p in ("evr", "sky") for s in ("aco", "log", "dat", "bak")] + ["public_html/kob7/evr/bak"]


class Web(http.server.SimpleHTTPRequestHandler):
    # Account server stand-in: no account file is ever served, whatever is in the folder.
    def send_head(self):
        if self.path.split("?")[0].lower().endswith((".sku", ".skv")):
            self.send_error(404)
            return None
        return super().send_head()

    def log_message(self, fmt, *args):
        sys.stderr.write("http %s\n" % (fmt % args))


class Smtp(asyncio.Protocol):
    # SMTP sink: accepts any login and stores each message as ROOT/mail/<time>-<n>.eml (raw data, envelope in X-Sink-* lines).
    count = 0

    def connection_made(self, tr):
        self.tr, self.buf, self.data, self.auth = tr, b"", None, None
        self.frm, self.rcpt = "", []
        self.say("220 stand-in SMTP")

    def say(self, line):
        self.tr.write(line.encode() + b"\r\n")

    def data_received(self, chunk):
        self.buf += chunk
        while b"\r\n" in self.buf:
            line, self.buf = self.buf.split(b"\r\n", 1)
            if self.data is not None:
                if line == b".":
                    self.store()
                else:
                    self.data.append(line[1:] if line.startswith(b".") else line)
            else:
                self.command(line.decode("latin-1"))

    def command(self, line):
        if self.auth:
            self.auth = None if self.auth == "plain" or self.auth == "pass" else "pass"
            return self.say("235 ok" if self.auth is None else "334 UGFzc3dvcmQ6")
        verb = line[:4].upper()
        if verb == "EHLO":
            self.tr.write(b"250-stand-in\r\n250-AUTH PLAIN LOGIN\r\n250 8BITMIME\r\n")
        elif verb == "HELO":
            self.say("250 stand-in")
        elif verb == "AUTH":
            p = line.split() + [""]
            if p[1].upper() == "PLAIN":
                self.auth = None if p[2] else "plain"
                self.say("235 ok" if p[2] else "334 ")
            else:
                self.auth = "pass" if p[2] else "user"
                self.say("334 UGFzc3dvcmQ6" if p[2] else "334 VXNlcm5hbWU6")
        elif verb == "MAIL":
            self.frm, self.rcpt = line.split(":", 1)[1].strip(), []
            self.say("250 ok")
        elif verb == "RCPT":
            self.rcpt.append(line.split(":", 1)[1].strip())
            self.say("250 ok")
        elif verb == "DATA":
            self.data = []
            self.say("354 end with .")
        elif verb == "QUIT":
            self.say("221 bye")
            self.tr.close()
        else:  # RSET, NOOP and the rest
            self.say("250 ok")

    def store(self):
        Smtp.count += 1
        name = os.path.join(ROOT, "mail", datetime.datetime.now().strftime("%Y%m%d-%H%M%S-") + "%04d.eml" % Smtp.count)
        head = "X-Sink-Mail-From: %s\r\nX-Sink-Rcpt-To: %s\r\n" % (self.frm, ", ".join(self.rcpt))
        with open(name, "wb") as f:
            f.write(head.encode("latin-1") + b"\r\n".join(self.data) + b"\r\n")
        self.data = None
        self.say("250 stored")


def main():
    for d in FTP_DIRS + ["mail"]:
        os.makedirs(os.path.join(ROOT, "ftp" if d != "mail" else "", d), exist_ok=True)
    auth = DummyAuthorizer()
    for u, p in FTP_USERS:
        auth.add_user(u, p, os.path.join(ROOT, "ftp"), perm="elradfmwMT")
    FTPHandler.authorizer, FTPHandler.passive_ports = auth, PASV
    ftp = FTPServer(("127.0.0.1", FTP_PORT), FTPHandler)
    web = http.server.ThreadingHTTPServer(("127.0.0.1", HTTP_PORT),
                                          lambda *a: Web(*a, directory=os.path.join(ROOT, "www")))
    threading.Thread(target=ftp.serve_forever, daemon=True).start()
    threading.Thread(target=web.serve_forever, daemon=True).start()
    loop = asyncio.new_event_loop()
    loop.run_until_complete(loop.create_server(Smtp, "127.0.0.1", SMTP_PORT))
    print("ready http:%d ftp:%d smtp:%d root:%s" % (HTTP_PORT, FTP_PORT, SMTP_PORT, ROOT), flush=True)
    loop.run_forever()


main()
