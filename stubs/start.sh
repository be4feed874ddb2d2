#!/usr/bin/env bash
# Starts the launcher as a player does, with the stand-ins of this folder in place of the realm's
# two web hosts and the two game clients. Run as root (it edits /etc/hosts and serves port 80).
set -eu
root=$(cd "$(dirname "$0")/.." && pwd)
bin="$root/src/bin/Debug/net48"
dotnet build "$root/src/Launcher.vbproj"
grep -q realm-host.example /etc/hosts || echo '127.0.0.1 realm-host.example files-host.example' >> /etc/hosts
python3 -m http.server 80 --bind 127.0.0.1 --directory "$root/stubs/realm-host" & realm=$!
python3 -m http.server 8080 --bind 127.0.0.1 --directory "$root/stubs/files-host" & files=$!
trap 'kill $realm $files' EXIT
cp -r "$root/stubs/wotlk" "$root/stubs/aion" "$bin/"
mkdir -p "$HOME/Downloads"
cd "$bin"
mono Launcher.exe
