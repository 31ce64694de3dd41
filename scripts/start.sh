#!/bin/bash
# Builds the program, starts the stand-in servers and runs the program under Mono
# (on $DISPLAY, or on a new Xvfb display :90 when none is set).
cd "$(dirname "$0")/.."
dotnet build src/AppSettings.vbproj -nologo -clp:ErrorsOnly -v:q || exit 1
# The stand-in servers stay running after the program ends (an update starts it again); stubs/servers/run.sh stop ends them.
sh stubs/servers/run.sh status > /dev/null || sh stubs/servers/run.sh start || exit 1
bash scripts/printer.sh > /dev/null 2>&1
if [ -z "$DISPLAY" ]; then
  Xvfb :90 -screen 0 1280x1024x24 > /dev/null 2>&1 & XPID=$!
  export DISPLAY=:90
fi
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/scripts/fonts.conf" LANG=ja_JP.UTF-8
export PATH="$PWD/stubs/shims:$PATH"
mono src/bin/Debug/kob8.exe "$@"
RC=$?
[ -n "$XPID" ] && kill $XPID
exit $RC
