#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/RiddleMeThis.Tests/RiddleMeThis.Tests.vbproj -c Release -v q -nologo
bin=tests/RiddleMeThis.Tests/bin/Release/net48
export XDG_DATA_HOME="$(mktemp -d)" MONO_IOMAP=all
set +e
timeout 900 xvfb-run -a mono "$bin/xunit.console.exe" "$bin/RiddleMeThis.Tests.dll" -noshadow 2>&1 | tee "$XDG_DATA_HOME/out.txt"
status=${PIPESTATUS[0]}
set -e
# The runner's summary as the plain line that CI reads.
awk '/Total: [0-9]+/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t = $(i+1); if ($i == "Failed:") f = $(i+1); if ($i == "Errors:") e = $(i+1); if ($i == "Skipped:") s = $(i+1) } }
     END { if (t == "") exit 1; printf "%d passed, %d failed, %d skipped\n", t - f - s, f + e, s }' "$XDG_DATA_HOME/out.txt"
exit "$status"
