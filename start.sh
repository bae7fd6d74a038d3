#!/usr/bin/env bash
# Starts SolriNo: the stand-in back-end on localhost:8080 (stubs/BlackBoxServer), then the program
# under Mono. Builds first when nothing is built yet.
set -euo pipefail
cd "$(dirname "$0")"
out=SolriNo/bin/Debug/net48
server=stubs/BlackBoxServer/bin/Debug/net48/BlackBoxServer.exe
if [ ! -f "$out/SolriNo.exe" ] || [ ! -f "$server" ]; then
  cmake -S stubs/native -B stubs/native/build -DCMAKE_BUILD_TYPE=Release >/dev/null
  cmake --build stubs/native/build >/dev/null
  dotnet build SolriNo.sln >/dev/null
fi
# The program names its folder both "Alriria" and "alriria" (one folder on Windows): here one is a link to the other.
appdata="${XDG_CONFIG_HOME:-$HOME/.config}"
mkdir -p "$appdata/Alriria"
[ -e "$appdata/alriria" ] || ln -s Alriria "$appdata/alriria"
mono "$server" http://localhost:8080/ &
server_pid=$!
trap 'kill $server_pid 2>/dev/null' EXIT
sleep 2
export MONO_IOMAP=all
(cd "$out" && mono SolriNo.exe "$@")
