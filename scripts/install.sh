#!/bin/bash
# Installs what the build, the tests and the program need on a Debian machine (run as root).
set -e
export DEBIAN_FRONTEND=noninteractive
apt-get update -qq
apt-get install -y -qq mono-complete libmono-sqlite4.0-cil libsqlite3-0 sqlite3 xvfb xauth x11-utils xdotool imagemagick \
  python3 python3-pyftpdlib cups printer-driver-cups-pdf poppler-utils fonts-noto-cjk fonts-ipafont-gothic > /dev/null
