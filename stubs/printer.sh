#!/bin/sh
# Stand-in for a plotter, a device that can't be had here. It starts the machine's print spooler
# (cupsd), adds the queue "Plotter" with CUPS' generic PPD (whose media sizes the program lists)
# and the device socket://127.0.0.1:9100, and a listener on that port that appends all it receives
# to $PLOTTER_OUTPUT (default /tmp/plotter-output.txt).
OUT=${PLOTTER_OUTPUT:-/tmp/plotter-output.txt}
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 1 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
lpadmin -p Plotter -E -v socket://127.0.0.1:9100 -m drv:///sample.drv/generic.ppd
pgrep -f "TCP-LISTEN:9100" >/dev/null || setsid socat -u TCP-LISTEN:9100,bind=127.0.0.1,reuseaddr,fork "OPEN:$OUT,creat,append" </dev/null >/dev/null 2>&1 &
