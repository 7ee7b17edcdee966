#!/bin/bash
# Starts the stand-in web server in the background (unless it already answers on the port) and
# then one of the programs under mono, staying while it or a program it started runs:
#   stubs/start.sh SocialMultiplier|SMUpdate [arguments]
set -eu
. "$(dirname "$0")/env.sh"
port=${STANDIN_PORT:-8089}
if ! (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null; then
    mono "$root/stubs/StandInWeb/bin/Debug/net48/StandInWeb.exe" "$port" "$root/stubs/standin-data.txt" "smu=$root/build/SocialMultiplier.exe" &
    sleep 2
fi
export http_proxy=http://127.0.0.1:$port
# Marks the program and those it starts (SMUpdate, the restarted program): this script, and with it
# xvfb-run's display, stays until the last of them has ended.
export STANDIN_START=$$
rc=0
mono "$root/build/$1.exe" "${@:2}" || rc=$?
while env -u STANDIN_START grep -qsxz "STANDIN_START=$$" /proc/[0-9]*/environ; do sleep 1; done
exit $rc
