#!/bin/bash
# Installs, builds and runs every test under Mono, with Xvfb and the stand-in servers.
set -e
cd "$(dirname "$0")/.."
bash scripts/install.sh
bash scripts/build.sh
bash scripts/printer.sh > /dev/null 2>&1
sh stubs/servers/run.sh status > /dev/null || { sh stubs/servers/run.sh start > /dev/null; STOP=1; }
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/scripts/fonts.conf"
Xvfb :91 -screen 0 1280x1024x24 > /dev/null 2>&1 & XPID=$!
export DISPLAY=:91
export PATH="$PWD/stubs/shims:$PATH"
trap 'kill $XPID 2>/dev/null; [ -n "$STOP" ] && sh stubs/servers/run.sh stop > /dev/null; true' EXIT
mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe tests/bin/Debug/AppSettings.Tests.dll -noshadow -parallel none
