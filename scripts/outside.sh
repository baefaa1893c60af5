#!/bin/bash
# Starts the stand-ins of the outside servers on this machine, and is safe to run again; the program's
# settings (src/My/Settings.Outside.vb) point at them:
#  - stubs/Outside: HTTP on 127.0.0.1:8125 for the SMS gateways, the bulk SMS campaigns' XML and Paytm (what it gets:
#    $OUTSIDE_DIR/sms.log, paytm.log; Paytm's orders: $OUTSIDE_DIR/paytm-orders.tsv), and the gateway's status page on
#    http://localhost:80/api.xml, the fixed address SMS > Get Status reads (port 80: this script runs as root);
#  - Debian's vsftpd on 127.0.0.1:2121, FTP and FTPS, user ftpuser / ftppwd, files in $OUTSIDE_DIR/ftp
#    (uploads/, docs -> uploads, AirtelSMSStatusReport/), transfers in $OUTSIDE_DIR/ftp.log;
#  - Mono's registry: HKCR\WinRAR\Shell\Open\Command names scripts/winrar (Debian's unar) for global1.UnRar.
#   scripts/outside.sh [start|stop|restart]
set -e
cd "$(dirname "$0")/.."
ROOT=$PWD
OUTSIDE_DIR=${OUTSIDE_DIR:-/tmp/outside}
port_open() { (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; }
stop() {
  for p in http vsftpd; do
    if [ -f "$OUTSIDE_DIR/$p.pid" ]; then kill "$(cat "$OUTSIDE_DIR/$p.pid")" 2>/dev/null || true; rm -f "$OUTSIDE_DIR/$p.pid"; fi
  done
  for i in $(seq 30); do port_open 8125 || port_open 2121 || break; sleep 0.2; done
}
case "$1" in
  stop) stop; exit 0 ;;
  restart) stop ;;
esac
PKGS="vsftpd unar openssl fonts-dejavu-core"
if ! dpkg -s $PKGS >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q --no-install-recommends $PKGS
fi
mkdir -p "$OUTSIDE_DIR" /var/run/vsftpd/empty /var/tmp/MiveZa-D   # the last: setting DDrive, drive D: here

# HTTP stand-in
if ! port_open 8125; then
  dotnet build stubs/Outside/Outside.vbproj -v q -nologo --artifacts-path "$OUTSIDE_DIR/build" >"$OUTSIDE_DIR/build.log" 2>&1 \
    || { cat "$OUTSIDE_DIR/build.log" >&2; exit 1; }
  OUTSIDE_DIR=$OUTSIDE_DIR nohup dotnet "$OUTSIDE_DIR/build/bin/Outside/debug/Outside.dll" 8125 80 >"$OUTSIDE_DIR/http.out" 2>&1 &
  echo $! >"$OUTSIDE_DIR/http.pid"
  for i in $(seq 50); do port_open 8125 && break; sleep 0.2; done
fi

# FTP: a local user, its folders (docs/ is the web path of uploads/), a certificate for FTPS that Mono trusts
id ftpuser >/dev/null 2>&1 || useradd -M -d "$OUTSIDE_DIR/ftp" -s /bin/sh ftpuser
echo 'ftpuser:ftppwd' | chpasswd
mkdir -p "$OUTSIDE_DIR/ftp/uploads" "$OUTSIDE_DIR/ftp/AirtelSMSStatusReport"
[ -e "$OUTSIDE_DIR/ftp/docs" ] || ln -s uploads "$OUTSIDE_DIR/ftp/docs"
chown -R ftpuser "$OUTSIDE_DIR/ftp"
if [ ! -f "$OUTSIDE_DIR/ftp.pem" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=127.0.0.1 -addext subjectAltName=IP:127.0.0.1 \
    -keyout "$OUTSIDE_DIR/ftp.pem" -out "$OUTSIDE_DIR/ftp.pem" 2>/dev/null
  openssl x509 -in "$OUTSIDE_DIR/ftp.pem" -out /usr/local/share/ca-certificates/outside-ftp.crt
  update-ca-certificates >/dev/null 2>&1 || true
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || true
fi
cat >"$OUTSIDE_DIR/vsftpd.conf" <<CONF
listen=YES
background=NO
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
xferlog_std_format=YES
xferlog_file=$OUTSIDE_DIR/ftp.log
ssl_enable=YES
rsa_cert_file=$OUTSIDE_DIR/ftp.pem
force_local_logins_ssl=NO
force_local_data_ssl=NO
require_ssl_reuse=NO
strict_ssl_read_eof=NO
CONF
if ! port_open 2121; then
  nohup vsftpd "$OUTSIDE_DIR/vsftpd.conf" >"$OUTSIDE_DIR/vsftpd.out" 2>&1 &
  echo $! >"$OUTSIDE_DIR/vsftpd.pid"
  for i in $(seq 50); do port_open 2121 && break; sleep 0.2; done
fi

# WinRAR's registered command, as global1.UnRar reads it ("<exe>" "%1")
if ! grep -qs "$ROOT/scripts/winrar" /etc/mono/registry/ClassesRoot/winrar/shell/open/command/values.xml; then
  csharp -e "var k = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(@\"WinRAR\\Shell\\Open\\Command\"); k.SetValue(\"\", \"\\\"$ROOT/scripts/winrar\\\" \\\"%1\\\"\"); k.Flush();" >/dev/null
fi
port_open 8125 && port_open 2121 || { echo "outside.sh: a stand-in did not start, see $OUTSIDE_DIR" >&2; exit 1; }
echo "outside: HTTP stand-in on 127.0.0.1:8125, vsftpd on 127.0.0.1:2121 (files and logs in $OUTSIDE_DIR)"
