# Settings that point the programs at this machine (see README, "Stand-ins"): sourced by
# stubs/start.sh and tests/run.sh.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
export MONO_BROWSER_ENGINE=webkit
export MONO_PATH="$root/stubs/mono-webkit/bin/Debug/net48${MONO_PATH:+:$MONO_PATH}"
export MONO_IOMAP=all
export PATH="$root/stubs/bin:$PATH"
bash "$root/stubs/seed-registry.sh"
