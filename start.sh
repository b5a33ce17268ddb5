#!/usr/bin/env bash
# Startet das Programm hier (Mono, Xvfb) mit den Stand-ins aus stubs/.
# Aufruf: bash start.sh [Ordner des Update-Servers]
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src -nologo -v q
dotnet build stubs/UpdateServer -nologo -v q

# Das Windows-Profil des Stand-ins: jede nicht gesetzte Variable zeigt auf einen Ordner in ~/.pept/profil
profil="$HOME/.pept/profil"
export APPDATA="${APPDATA:-$profil/AppData/Roaming}"
export localappdata="${localappdata:-$profil/AppData/Local}"
export ALLUSERSPROFILE="${ALLUSERSPROFILE:-$profil/ProgramData}"
export PUBLIC="${PUBLIC:-$profil/Public}"
export WINDIR="${WINDIR:-$profil/Windows}"
mkdir -p "$APPDATA" "$localappdata" "$ALLUSERSPROFILE" "$PUBLIC/Documents" "$WINDIR"

# Der Stand-in des Update-Servers, als Proxy auf 127.0.0.1
server="${1:-$HOME/.pept/server}"
port="${PEPT_PORT:-8123}"
mkdir -p "$server"
mono stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe "$server" "$port" &
trap 'kill $!' EXIT
export http_proxy="http://127.0.0.1:$port" MONO_IOMAP=all

exe=src/bin/Debug/net48/ProfileEinstellungenPowerTool.exe
if [ -n "${DISPLAY:-}" ]; then mono "$exe"; else xvfb-run -a mono "$exe"; fi
