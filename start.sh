#!/usr/bin/env bash
# Builds the program and the stand-in server, starts the server on this machine's loopback address,
# then the program against it; the server stops when the program ends.
# Usage: ./start.sh [PORT] [USER]   (defaults 47400 and your user name)
set -euo pipefail
cd "$(dirname "$0")"
port=${1:-47400}
user=${2:-${USER:-$(id -un)}}
dotnet build stubs/Server/Server.vbproj -v q -nologo
dotnet build src/SELVEVEL.vbproj -v q -nologo
export MONO_IOMAP=all
mono stubs/Server/bin/Debug/net48/Server.exe PORT="$port" &
server=$!
trap 'kill $server 2>/dev/null' EXIT
sleep 1
if [ -n "${DISPLAY:-}" ]; then
  mono src/bin/Debug/net48/SELVEVEL.exe PORT="$port" USER="$user"
else
  xvfb-run -a mono src/bin/Debug/net48/SELVEVEL.exe PORT="$port" USER="$user"
fi
