# Starts on loopback what Visor Expedientes needs here, and stops it when the calling shell exits:
# a display (Xvfb :77), PostgreSQL with src/Esquema.sql (port 15432), the SQL Server stand-in
# (port 14330) and FTP servers (pyftpdlib, ftp_server DIR PORT). Sourced by tests/run and scripts/inicia.sh.
set -e
cd "$(dirname "${BASH_SOURCE[0]}")/.."
TRABAJO=$(mktemp -d)
chmod 755 "$TRABAJO"
PIDS=()
PG=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
COMO=""
[ "$(id -u)" = 0 ] && COMO="runuser -u postgres --"
detiene() {
    kill "${PIDS[@]}" 2>/dev/null || true
    $COMO "$PG/pg_ctl" -D "$TRABAJO/pg" -m fast stop >/dev/null 2>&1 || true
    rm -rf "$TRABAJO"
}
trap detiene EXIT
ftp_server() {
    /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p "$2" -d "$1" -u visor -P visor >/dev/null 2>&1 &
    PIDS+=($!)
}

dotnet build stubs/SqlServer -v q -nologo
if [ -z "$DISPLAY" ]; then
    Xvfb :77 -screen 0 1024x768x24 >/dev/null 2>&1 &
    PIDS+=($!)
    export DISPLAY=:77
fi
mkdir "$TRABAJO/pg"
[ -n "$COMO" ] && chown postgres "$TRABAJO/pg"
$COMO "$PG/initdb" -D "$TRABAJO/pg" -A trust -U postgres >/dev/null
$COMO "$PG/pg_ctl" -D "$TRABAJO/pg" -w -l "$TRABAJO/pg/registro.log" \
    -o "-c listen_addresses=127.0.0.1 -p 15432 -k $TRABAJO/pg" start >/dev/null
psql -q -h 127.0.0.1 -p 15432 -U postgres -d postgres -v ON_ERROR_STOP=1 -f src/Esquema.sql
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 14330 "Host=127.0.0.1;Port=15432;Username=postgres;Database=postgres" >"$TRABAJO/tds.log" 2>&1 &
PIDS+=($!)
export VISOR_SQL="Data Source=127.0.0.1,14330;User ID=visor;Password=visor"
export MONO_IOMAP=all MONO_EVENTLOG_TYPE="local:$TRABAJO/eventos"
sleep 2
