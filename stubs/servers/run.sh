#!/bin/sh
# Starts/stops the loopback stand-ins for the outside servers (HTTP 18480, FTP 18021, SMTP 18025) in one process.
# usage: stubs/servers/run.sh start|stop|status   (runtime folder: $STANDIN_DIR, default /tmp/standin)
HERE=$(cd "$(dirname "$0")" && pwd); ROOT=${STANDIN_DIR:-/tmp/standin}; PID=$ROOT/servers.pid
running() { [ -f "$PID" ] && kill -0 "$(cat "$PID")" 2>/dev/null; }
case "$1" in
start)
  running && { echo "already running ($ROOT)"; exit 0; }
  mkdir -p "$ROOT/www" && cp -r "$HERE/www/." "$ROOT/www/"
  for H in updates.example www.vendor.example; do cp "$HERE/../kob8upd/bin/Debug/kob8upd.exe" "$ROOT/www/$H/upx/kob8/"; done
  mkdir -p "$ROOT/www/cloud.vendor.example/kob8" && head -c 262144 /dev/zero > "$ROOT/www/cloud.vendor.example/kob8/kob8.spd"
  /usr/bin/python3 "$HERE/servers.py" "$ROOT" > "$ROOT/servers.log" 2>&1 &
  echo $! > "$PID"
  for i in 1 2 3 4 5 6 7 8 9 10; do grep ready "$ROOT/servers.log" && exit 0; sleep 0.3; done
  cat "$ROOT/servers.log"; exit 1 ;;
stop)
  running && kill "$(cat "$PID")"; rm -f "$PID"; echo stopped ;;
status)
  running && echo "running ($ROOT)" || { echo "not running"; exit 1; } ;;
*) echo "usage: $0 start|stop|status"; exit 2 ;;
esac
