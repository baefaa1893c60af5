#!/bin/bash
# Starts the outside servers' stand-ins on this machine (idempotent), for the program's settings
# in src/My/Settings.Outside.vb:
#  - stubs/Outside: HTTP listener on 127.0.0.1:8125 for the SMS gateways and Paytm (logs in $OUTSIDE_DIR);
#  - Debian's vsftpd on 127.0.0.1:2121 (plain FTP and FTPS), local user ftpuser / ftppwd, files in $OUTSIDE_DIR/ftp;
#  - Mono's registry: HKCR\WinRAR\Shell\Open\Command names scripts/winrar (unar) for global1.UnRar.
set -e
cd "$(dirname "$0")/.."
ROOT=$PWD
OUTSIDE_DIR=${OUTSIDE_DIR:-/tmp/outside}
PKGS="vsftpd unar openssl fonts-dejavu-core"
if ! dpkg -s $PKGS >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q --no-install-recommends $PKGS
fi
mkdir -p "$OUTSIDE_DIR" /var/run/vsftpd/empty

# HTTP stand-in
if ! (exec 3<>/dev/tcp/127.0.0.1/8125) 2>/dev/null; then
  dotnet build stubs/Outside/Outside.vbproj -v q -nologo --artifacts-path "$OUTSIDE_DIR/build" >/dev/null
  OUTSIDE_DIR=$OUTSIDE_DIR nohup dotnet "$OUTSIDE_DIR/build/bin/Outside/debug/Outside.dll" 8125 >"$OUTSIDE_DIR/http.out" 2>&1 &
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/8125) 2>/dev/null && break; sleep 0.2; done
fi

# FTP: a local user, its folders (docs/ is the web path of uploads/), a certificate for FTPS
id ftpuser >/dev/null 2>&1 || useradd -M -d "$OUTSIDE_DIR/ftp" -s /bin/sh ftpuser
echo 'ftpuser:ftppwd' | chpasswd
mkdir -p "$OUTSIDE_DIR/ftp/uploads" "$OUTSIDE_DIR/ftp/AirtelSMSStatusReport"
[ -e "$OUTSIDE_DIR/ftp/docs" ] || ln -s uploads "$OUTSIDE_DIR/ftp/docs"
chown -R ftpuser "$OUTSIDE_DIR/ftp"
if [ ! -f "$OUTSIDE_DIR/ftp.pem" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=127.0.0.1 -addext subjectAltName=IP:127.0.0.1 \
    -keyout "$OUTSIDE_DIR/ftp.pem" -out "$OUTSIDE_DIR/ftp.pem" 2>/dev/null
  # Mono trusts it as a root (FtpWebRequest.EnableSsl in NEFTModificationHistory)
  cp "$OUTSIDE_DIR/ftp.pem" /tmp/outside-ftp-cert.pem
  openssl x509 -in "$OUTSIDE_DIR/ftp.pem" -out /usr/local/share/ca-certificates/outside-ftp.crt
  update-ca-certificates >/dev/null 2>&1 || true
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || true
fi
cat > "$OUTSIDE_DIR/vsftpd.conf" <<CONF
listen=YES
background=YES
listen_address=127.0.0.1
listen_port=2121
anonymous_enable=NO
local_enable=YES
write_enable=YES
local_umask=022
local_root=$OUTSIDE_DIR/ftp
pasv_enable=YES
pasv_address=127.0.0.1
pasv_min_port=40100
pasv_max_port=40199
secure_chroot_dir=/var/run/vsftpd/empty
pam_service_name=vsftpd
seccomp_sandbox=NO
xferlog_enable=YES
xferlog_file=$OUTSIDE_DIR/ftp.log
ssl_enable=YES
rsa_cert_file=$OUTSIDE_DIR/ftp.pem
force_local_logins_ssl=NO
force_local_data_ssl=NO
require_ssl_reuse=NO
CONF
if ! (exec 3<>/dev/tcp/127.0.0.1/2121) 2>/dev/null; then
  vsftpd "$OUTSIDE_DIR/vsftpd.conf"
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/2121) 2>/dev/null && break; sleep 0.2; done
fi

# WinRAR's registered command, as global1.UnRar reads it ("<exe>" "%1")
mono "$ROOT/scripts/winrar-reg.exe" 2>/dev/null || true
