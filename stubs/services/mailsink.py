# Stand-in for the SMTP server of clEmail's SMTP path, 007's Email.SendPlainMail and the company options' test mail:
# a mail sink that offers STARTTLS (the callers set EnableSsl), takes any AUTH LOGIN/PLAIN login and stores each
# mail it receives as a .eml file, with X-Envelope-From/To lines put before the message.
# Usage: mailsink.py port cert.pem key.pem. Setting: OBBEREN_MAILSINK_DIR (default ~/.config/Obberen/MailSink).
import os, socketserver, ssl, sys, time

DIR = os.environ.get('OBBEREN_MAILSINK_DIR') or os.path.expanduser('~/.config/Obberen/MailSink')


class Session(socketserver.StreamRequestHandler):
    def say(self, *lines):
        self.wfile.write(''.join(l + '\r\n' for l in lines).encode())
        self.wfile.flush()

    def read(self):
        line = self.rfile.readline()
        return line.decode('utf-8', 'replace').rstrip('\r\n') if line else None

    def handle(self):
        self.say('220 127.0.0.1 mail sink ready')
        tls, sender, rcpt = False, '', []
        while True:
            line = self.read()
            if line is None:
                return
            verb = line.split(' ', 1)[0].upper()
            if verb in ('EHLO', 'HELO'):
                self.say(*(['250-127.0.0.1'] + ([] if tls else ['250-STARTTLS']) + ['250-AUTH LOGIN PLAIN',
                                                                                   '250 8BITMIME']))
            elif verb == 'STARTTLS' and not tls:
                self.say('220 Ready to start TLS')
                self.connection = CONTEXT.wrap_socket(self.connection, server_side=True)
                self.rfile, self.wfile, tls = self.connection.makefile('rb'), self.connection.makefile('wb'), True
            elif verb == 'AUTH':
                words = line.split()
                if words[1].upper() == 'LOGIN':
                    if len(words) < 3:
                        self.say('334 VXNlcm5hbWU6')
                        self.read()
                    self.say('334 UGFzc3dvcmQ6')
                    self.read()
                elif len(words) < 3:
                    self.say('334 ')
                    self.read()
                self.say('235 2.7.0 Authentication successful')
            elif verb == 'MAIL':
                sender, rcpt = line.split(':', 1)[1].strip(), []
                self.say('250 2.1.0 OK')
            elif verb == 'RCPT':
                rcpt.append(line.split(':', 1)[1].strip())
                self.say('250 2.1.5 OK')
            elif verb == 'DATA':
                self.say('354 End data with <CR><LF>.<CR><LF>')
                body = []
                while (l := self.rfile.readline()) not in (b'.\r\n', b'.\n', b''):
                    body.append(l[1:] if l.startswith(b'.') else l)
                self.say(f'250 2.0.0 Stored as {self.store(sender, rcpt, b"".join(body))}')
            elif verb in ('RSET', 'NOOP'):
                sender, rcpt = ('', []) if verb == 'RSET' else (sender, rcpt)
                self.say('250 2.0.0 OK')
            elif verb == 'QUIT':
                return self.say('221 2.0.0 Bye')
            else:
                self.say('502 5.5.2 Command not implemented')

    @staticmethod
    def store(sender, rcpt, data):
        os.makedirs(DIR, exist_ok=True)
        name = time.strftime('%Y%m%d-%H%M%S-') + str(time.time_ns() % 10 ** 9) + '.eml'
        with open(os.path.join(DIR, name), 'wb') as f:
            f.write(f'X-Envelope-From: {sender}\r\nX-Envelope-To: {", ".join(rcpt)}\r\n'.encode() + data)
        return name


if __name__ == '__main__':
    CONTEXT = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
    CONTEXT.load_cert_chain(sys.argv[2], sys.argv[3])
    # Mono's SmtpClient asks for TLS 1.0 (ServicePointManager's default protocols), which OpenSSL now refuses.
    CONTEXT.minimum_version = ssl.TLSVersion.TLSv1
    CONTEXT.set_ciphers('DEFAULT:@SECLEVEL=0')
    socketserver.ThreadingTCPServer.allow_reuse_address = True
    socketserver.ThreadingTCPServer(('127.0.0.1', int(sys.argv[1])), Session).serve_forever()
