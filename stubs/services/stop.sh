#!/bin/bash
# Stand-ins for the outside services: stops what start.sh started (same OBBEREN_SERVICES_RUNDIR).
RUNDIR=${OBBEREN_SERVICES_RUNDIR:-/tmp/obberen-services}
for name in sms licence mailsink; do
  [ -f "$RUNDIR/$name.pid" ] && kill "$(cat "$RUNDIR/$name.pid")" 2>/dev/null; rm -f "$RUNDIR/$name.pid"
done
exit 0
