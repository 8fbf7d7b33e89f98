#!/bin/bash
# Stand-ins for the outside services the program calls, started in the background on 127.0.0.1 (does nothing for
# what already runs): the SMS gateways (sms.py: SMSGATE on 8092, Infobip on 8091), the registration/update service
# (licence.py: 8731) and the SMTP mail sink (mailsink.py: 2525, STARTTLS with a self-signed certificate for
# 127.0.0.1 that it makes once and that Mono is made to trust through cert-sync).
# Settings: OBBEREN_SERVICES_RUNDIR (logs, pid files, certificate; /tmp/obberen-services), and those of each
# service (OBBEREN_SMS_DIR, OBBEREN_SMS_CREDITS, OBBEREN_LICENCE_DATA, OBBEREN_ERROR_REPORTS, OBBEREN_MAILSINK_DIR).
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
RUNDIR=${OBBEREN_SERVICES_RUNDIR:-/tmp/obberen-services}; mkdir -p "$RUNDIR"
if [ ! -f "$RUNDIR/mailsink.key" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=127.0.0.1 -addext subjectAltName=IP:127.0.0.1 \
    -keyout "$RUNDIR/mailsink.key" -out "$RUNDIR/mailsink.crt" 2>/dev/null
fi
# Mono trusts the certificate for this user, and as root for every user (the tests run with a home of their own).
cert-sync --quiet --user "$RUNDIR/mailsink.crt" >/dev/null
[ "$(id -u)" = 0 ] && cert-sync --quiet "$RUNDIR/mailsink.crt" >/dev/null
up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
start() { # name, port that shows it runs, command...
  local name=$1 port=$2; shift 2
  if [ -f "$RUNDIR/$name.pid" ] && kill -0 "$(cat "$RUNDIR/$name.pid")" 2>/dev/null && up "$port"; then return; fi
  nohup "$@" >"$RUNDIR/$name.log" 2>&1 &
  echo $! >"$RUNDIR/$name.pid"
  for i in $(seq 1 40); do up "$port" && return; kill -0 "$(cat "$RUNDIR/$name.pid")" 2>/dev/null || break; sleep 0.25; done
  cat "$RUNDIR/$name.log"; echo "$name stand-in did not start" >&2; exit 1
}
start sms 8092 python3 -B "$HERE/sms.py" 8092 8091
start licence 8731 python3 -B "$HERE/licence.py" 8731
start mailsink 2525 python3 -B "$HERE/mailsink.py" 2525 "$RUNDIR/mailsink.crt" "$RUNDIR/mailsink.key"
