#!/usr/bin/env bash
# Starts the program here: builds it, points its settings at this machine (the network check
# pings 127.0.0.1 and the three servers are the stand-in server of stubs/Server, started here on
# 127.0.0.1:8642), and runs it under Mono (under Xvfb when there is no display).
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$root/src/App.vbproj" -nologo -v q
dotnet build "$root/stubs/Server/Server.vbproj" -nologo -v q
out="$root/src/bin/Debug/net48"
server=http://127.0.0.1:8642
sed -i -e 's#key="PingHost" value="[^"]*"#key="PingHost" value="127.0.0.1"#' \
  -e "s#key=\"StatsUrl\" value=\"[^\"]*\"#key=\"StatsUrl\" value=\"$server/dpt\"#" \
  -e "s#key=\"UpdateUrl\" value=\"[^\"]*\"#key=\"UpdateUrl\" value=\"$server/allapps/ETF4RP-version.txt\"#" \
  -e "s#key=\"RegCheckUrl\" value=\"[^\"]*\"#key=\"RegCheckUrl\" value=\"$server/dptUsers/\"#" "$out/ETF4RP.exe.config"
mono "$root/stubs/Server/bin/Debug/net48/Server.exe" "$server/" "$root/stubs/Server/ETF4RP-version.txt" "$out/stats.log" &
trap 'kill $! 2>/dev/null' EXIT
bash "$root/stubs/printer.sh"
cd "$out"
if [ -n "${DISPLAY:-}" ]; then mono ETF4RP.exe; else xvfb-run -a mono ETF4RP.exe; fi
