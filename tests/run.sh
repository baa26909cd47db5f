#!/usr/bin/env bash
# Builds everything and runs all tests under Xvfb, each run on a clean machine state (its own
# registry folder and Windows directory). Ends with the line "N passed, N failed".
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
export MONO_REGISTRY_PATH="$(mktemp -d /tmp/elroren-reg.XXXXXX)"
export WINDIR="$(mktemp -d /tmp/win.XXXXXX)"
export XDG_OPEN_LOG="$WINDIR/opened.log" MSIEXEC_LOG="$WINDIR/msiexec.log"
export PATH="$PWD/stubs/bin:$PATH"
source stubs/services.sh
dotnet build elroren.slnx -v q -nologo || { echo "0 passed, 1 failed"; exit 1; }
out="$(mktemp)"
xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test elroren.slnx --no-build -nologo 2>&1 | tee "$out"
passed=$(grep -oE 'Passed: +[0-9]+' "$out" | grep -oE '[0-9]+' | paste -sd+ | bc)
failed=$(grep -oE 'Failed: +[0-9]+' "$out" | grep -oE '[0-9]+' | paste -sd+ | bc)
passed=${passed:-0}; failed=${failed:-0}
[ "$passed" -gt 0 ] || failed=$((failed + 1))
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
