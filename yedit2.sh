#!/usr/bin/env bash
# Starts yEdit2 under Mono, optionally with a file: ./yedit2.sh [file]
# stubs/ comes first on PATH (its xdg-open stands in for the desktop's opener), and the update server
# stand-in runs on 127.0.0.1:$UPDATE_PORT as the http_proxy, so the update check reaches it.
here="$(cd "$(dirname "$0")" && pwd)"
[ -f "$here/src/bin/Debug/net48/yEdit2.exe" ] || dotnet build "$here/src/yEdit2.vbproj" >/dev/null || exit 1
[ -f "$here/stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe" ] || dotnet build "$here/stubs/UpdateServer/UpdateServer.vbproj" >/dev/null || exit 1
port=${UPDATE_PORT:-8765}
mono "$here/stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe" "$port" "$here/stubs/updates" >/dev/null &
server=$!
trap 'kill $server 2>/dev/null' EXIT
PATH="$here/stubs:$PATH" http_proxy="http://127.0.0.1:$port" mono "$here/src/bin/Debug/net48/yEdit2.exe" "$@"
