#!/bin/bash
# Installs what the build, the stand-ins and the tests need (Debian packages) and the machine's regional
# format (India, en_IN.UTF-8, which test.sh and start.sh set as LANG and LC_ALL), then builds.
set -e
cd "$(dirname "$0")/.."
PKGS="mono-complete xvfb xauth mariadb-server xdg-utils poppler-utils vsftpd unar openssl fonts-dejavu-core locales"
if ! dpkg -s $PKGS >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q $PKGS
fi
locale -a | grep -qx en_IN.utf8 || localedef -i en_IN -c -f UTF-8 -A /usr/share/locale/locale.alias en_IN.UTF-8
dotnet build src/MiveZa.vbproj -c Release -v q -nologo
dotnet build tests/MiveZa.Tests/MiveZa.Tests.vbproj -c Release -v q -nologo
