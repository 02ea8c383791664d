#!/usr/bin/env bash
# Starts Visor Expedientes with what it needs here (scripts/servicios.sh), an FTP server on port 2121
# serving FOLDER (default: expedientes/) and the rows of DATA.sql loaded; all stops when the window closes.
# Usage: scripts/inicia.sh [FOLDER] [DATA.sql]
CARPETA=$(realpath -m "${1:-expedientes}")
DATOS=$(realpath -m "${2:-/dev/null}")
source "$(dirname "$0")/servicios.sh"
dotnet build src -v q -nologo
mkdir -p "$CARPETA"
ftp_server "$CARPETA" 2121
psql -q -h 127.0.0.1 -p 15432 -U postgres -v ON_ERROR_STOP=1 -f "$DATOS"
mono src/bin/Debug/net48/VisorExpedientes.exe
