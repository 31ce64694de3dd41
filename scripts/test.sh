#!/bin/bash
# Installs, builds and runs every test under Mono, with Xvfb and the stand-in servers.
set -e
cd "$(dirname "$0")/.."
bash scripts/install.sh
bash scripts/build.sh
bash scripts/printer.sh > /dev/null 2>&1
sh stubs/servers/run.sh status > /dev/null || { sh stubs/servers/run.sh start > /dev/null; STOP=1; }
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/scripts/fonts.conf" LANG=ja_JP.UTF-8
export PATH="$PWD/stubs/shims:$PATH"
# The tests' own home (Mono's registry, mapped drive folders) and temp folder (the single-instance lock), so a run
# leaves the user's own program state as it was.
RUNNER=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
TESTHOME=$(mktemp -d)
trap '[ -n "$STOP" ] && sh stubs/servers/run.sh stop > /dev/null; rm -rf "$TESTHOME"; true' EXIT
mkdir "$TESTHOME/tmp"
export HOME="$TESTHOME" TMPDIR="$TESTHOME/tmp"
# One process and one X display (Xvfb) per test class: the program keeps its state in modules, so classes don't share it.
set +e
PASS=0; FAIL=0; LOG=$(mktemp); N=200
for C in $(grep -ho "^Public Class [A-Za-z]*Tests" tests/*.vb | awk '{print $3}'); do
  for TRY in 1 2; do
    N=$((N+1)); Xvfb :$N -screen 0 1280x1024x24 -nolisten tcp > /dev/null 2>&1 & XPID=$!
    UP=; for i in $(seq 1 150); do xdpyinfo -display :$N > /dev/null 2>&1 && UP=1 && break; sleep 0.2; done
    RC=1; echo "$C: display :$N did not open" > "$LOG"
    [ -n "$UP" ] && { DISPLAY=:$N timeout -k 10 300 mono "$RUNNER" tests/bin/Debug/AppSettings.Tests.dll \
      -noshadow -parallel none -class "AppSettings.Tests.$C" > "$LOG" 2>&1; RC=$?; }
    kill $XPID; wait $XPID 2> /dev/null
    # The display did not open (before or in the runner), or no summary (the runner hung on exit in Mono's
    # AppDomain unload): once more.
    grep -q "Total:" "$LOG" && ! grep -q "Could not open display" "$LOG" && break
  done
  grep -v "^\s*\(Discover\|Start\|Finish\)" "$LOG"
  T=$(grep -o "Total: [0-9]*" "$LOG" | grep -o "[0-9]*"); F=$(grep -o "Failed: [0-9]*" "$LOG" | grep -o "[0-9]*")
  E=$(grep -o "Errors: [0-9]*" "$LOG" | grep -o "[0-9]*")
  if [ -z "$T" ] || [ $RC -ne 0 ] && [ "${F:-0}" = 0 ]; then echo "$C: runner ended with $RC"; FAIL=$((FAIL+1)); T=0; F=0; E=0; fi
  PASS=$((PASS+T-F-E)); FAIL=$((FAIL+F+E))
done
rm -f "$LOG"
echo "$PASS passed, $FAIL failed"
[ $FAIL -eq 0 ]
