#!/usr/bin/env bash
# Starts the program here: builds it, points its settings at this machine (the network check
# pings 127.0.0.1), and runs it under Mono (under Xvfb when there is no display).
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$root/src/App.vbproj" -nologo -v q
out="$root/src/bin/Debug/net48"
sed -i 's#key="PingHost" value="[^"]*"#key="PingHost" value="127.0.0.1"#' "$out/ETF4RP.exe.config"
bash "$root/stubs/printer.sh"
cd "$out"
if [ -n "${DISPLAY:-}" ]; then exec mono ETF4RP.exe; else exec xvfb-run -a mono ETF4RP.exe; fi
