#!/usr/bin/env bash
# Baut Programm und Tests und führt die Tests unter Mono und Xvfb aus, mit frischem HOME.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q Kassenbuch9.Tests.vbproj || exit 1
cd bin/Debug/net48
export HOME=$(mktemp -d) MONO_IOMAP=all LANG=de_DE.UTF-8
timeout 2400 xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe Kassenbuch9.Tests.dll -parallel none -noappdomain "$@" 2>&1 \
  | grep -v "^\s*at \|Gtk-WARNING\|fallback 'C' locale\|not yet implemented\|ThreadAbortException" | tee tests.log
rc=${PIPESTATUS[0]}
summe=$(grep -E "Total: [0-9]+" tests.log | tail -1)
if [[ $summe =~ Total:\ ([0-9]+),\ Errors:\ ([0-9]+),\ Failed:\ ([0-9]+),\ Skipped:\ ([0-9]+) ]]; then
  n=("${BASH_REMATCH[@]}")
  echo "tests: $((n[1] - n[2] - n[3] - n[4])) passed, $((n[2] + n[3])) failed"
fi
exit $rc
