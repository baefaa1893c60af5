#!/bin/bash
# Starts what the program needs on this machine, and is safe to run again: MariaDB (Debian's mariadb-server),
# the database `sovereign` and the account the SQL Server stand-in uses, db/*.sql loaded in sorted order, the
# SQL Server stand-in (stubs/SqlServer) on 127.0.0.1:1433, and the installation's registry settings
# (HKLM\Software\Sovereign: Centre, strno) in Mono's registry for the seeded centre. Installs nothing (see setup.sh).
#   scripts/services.sh          start (what is already running is left running)
#   scripts/services.sh restart  the same, with the SQL Server stand-in rebuilt and restarted (after a change to it)
#   scripts/services.sh fresh    the same, with the databases made anew from db/ first
#   scripts/services.sh stop
set -e
cd "$(dirname "$0")/.."
RUN=/tmp/miveza-services
SOCK=/run/mysqld/mysqld.sock
CENTRE=HY
STRNO=36ABCDE1234F1Z5
mkdir -p $RUN

port_open() { (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; }

stop_tds() {
    if [ -f $RUN/tds.pid ]; then kill "$(cat $RUN/tds.pid)" 2>/dev/null || true; rm -f $RUN/tds.pid; fi
    for i in $(seq 30); do port_open || break; sleep 1; done
}
case "$1" in
    stop)
        bash scripts/outside.sh stop
        stop_tds
        if [ -f $RUN/mariadb.pid ]; then kill "$(cat $RUN/mariadb.pid)" 2>/dev/null || true; rm -f $RUN/mariadb.pid; fi
        for i in $(seq 30); do [ -S $SOCK ] || break; sleep 1; done
        exit 0 ;;
    restart) stop_tds ;;
esac

# MariaDB, as the mysql user, table names case-insensitive like SQL Server's
if ! mariadb-admin --socket=$SOCK ping >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
    [ -d /var/lib/mysql/mysql ] || mariadb-install-db --user=mysql >/dev/null
    nohup mariadbd --user=mysql --socket=$SOCK --pid-file=/run/mysqld/miveza.pid --skip-networking \
        --lower-case-table-names=1 >$RUN/mariadb.log 2>&1 &
    echo $! >$RUN/mariadb.pid
    for i in $(seq 60); do mariadb-admin --socket=$SOCK ping >/dev/null 2>&1 && break; sleep 1; done
fi
# "fresh": the databases are made anew from db/ (the tests start from the seed rows alone)
[ "$1" = fresh ] && mariadb --socket=$SOCK -e "DROP DATABASE IF EXISTS sovereign; DROP DATABASE IF EXISTS solrenor_azure;"
mariadb --socket=$SOCK -e "CREATE DATABASE IF NOT EXISTS sovereign;
    CREATE USER IF NOT EXISTS 'tds'@'localhost' IDENTIFIED BY 'tds'; GRANT ALL ON *.* TO 'tds'@'localhost';"
for f in db/*.sql; do mariadb --socket=$SOCK sovereign <"$f" || echo "services.sh: loading $f failed (see above)" >&2; done

# the SQL Server stand-in
if ! port_open; then
    dotnet build stubs/SqlServer -c Release --artifacts-path $RUN/art -v q --nologo >$RUN/build.log 2>&1 \
        || { cat $RUN/build.log >&2; exit 1; }
    nohup dotnet $RUN/art/bin/SqlServer/release/SqlServer.dll >>$RUN/tds.log 2>&1 &
    echo $! >$RUN/tds.pid
    for i in $(seq 60); do port_open && break; sleep 1; done
    port_open || { echo "services.sh: the SQL Server stand-in did not start, see $RUN/tds.log" >&2; exit 1; }
fi

# the installation's settings (an installer writes them on Windows), through Mono's own registry code
csharp -e "var k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@\"Software\\Sovereign\");
    k.SetValue(\"Centre\", \"$CENTRE\"); k.SetValue(\"strno\", \"$STRNO\"); k.Close();" >/dev/null
echo "services: MariaDB on $SOCK, SQL Server stand-in on 127.0.0.1:1433 (log $RUN/tds.log)"

# the SMS, Paytm and FTP stand-ins
bash scripts/outside.sh
