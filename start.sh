#!/usr/bin/env bash
# Starts ELROREN (built by tests/run.sh or `dotnet build elroren.slnx`) under Mono, with the
# stand-ins of stubs/ in front: kernel32 (built beside the exe), the desktop opener on PATH and
# the local services. Runs under Xvfb when there is no display.
here="$(cd "$(dirname "$0")" && pwd)"
export MONO_IOMAP=all
export WINDIR="${WINDIR:-$HOME/.elroren-windows}"
mkdir -p "$WINDIR"
export PATH="$here/stubs/bin:$PATH"
source "$here/stubs/services.sh"
cd "$here/001_elroren/src/bin/Debug/net48" || exit 1
if [ -n "$DISPLAY" ]; then
    exec mono elroren.exe "$@"
else
    exec xvfb-run -a -s "-screen 0 1280x1024x24" mono elroren.exe "$@"
fi
