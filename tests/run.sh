#!/usr/bin/env bash
# Builds and runs every test (the README's test command); its last line is "N passed, N failed".
cd "$(dirname "$0")/.."
bash build.sh || exit 1
export MONO_IOMAP=all
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
out=$(mktemp)
screen=(); [ -n "${DISPLAY:-}" ] || screen=(xvfb-run -a -s "-screen 0 1280x1024x24")
"${screen[@]}" mono "$runner" tests/bin/Debug/net48/tests.dll -parallel none | tee "$out"
rc=${PIPESTATUS[0]}
read -r total errors failed skipped < <(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tr -dc '0-9 ' | tr -s ' ')
echo "$((${total:-0} - ${errors:-0} - ${failed:-0} - ${skipped:-0})) passed, $((${errors:-0} + ${failed:-0})) failed"
[ -n "$total" ] && [ "$rc" -eq 0 ]
