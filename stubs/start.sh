#!/bin/bash
# Starts the stand-in web server in the background (unless it already answers on the port) and
# then one of the programs under mono:  stubs/start.sh SocialMultiplier|SMUpdate [arguments]
set -eu
. "$(dirname "$0")/env.sh"
port=${STANDIN_PORT:-8089}
if ! (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null; then
    mono "$root/stubs/StandInWeb/bin/Debug/net48/StandInWeb.exe" "$port" "$root/stubs/standin-data.txt" "smu=$root/build/SocialMultiplier.exe" &
    sleep 2
fi
export http_proxy=http://127.0.0.1:$port
exec mono "$root/build/$1.exe" "${@:2}"
