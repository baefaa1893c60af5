#!/bin/bash
# Installs what the build, the stand-ins and the tests need (Debian packages), then builds.
set -e
cd "$(dirname "$0")/.."
PKGS="mono-complete xvfb xauth mariadb-server xdg-utils poppler-utils vsftpd unar openssl fonts-dejavu-core"
if ! dpkg -s $PKGS >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q $PKGS
fi
dotnet build src/MiveZa.vbproj -c Release -v q -nologo
dotnet build tests/MiveZa.Tests/MiveZa.Tests.vbproj -c Release -v q -nologo
