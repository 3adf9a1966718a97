#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono in a virtual display.
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/tests/ToDoT.Tests.vbproj" -v q -nologo
bin="$root/tests/bin/Debug/net48"
runner=$(ls "$HOME"/.nuget/packages/xunit.runner.console/2.9.3/tools/net462/xunit.console.exe)
work=$(mktemp -d)
export MONO_IOMAP=all MONO_REGISTRY_PATH="$work/registry"
"$root/registry.sh" "$bin"
cd "$work"
status=0
timeout 1800 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$bin/ToDoT.Tests.dll" -noshadow -parallel none -xml "$work/results.xml" "$@" || status=$?
if [ -f "$work/results.xml" ]; then
  passed=$(grep -o 'passed="[0-9]*"' "$work/results.xml" | head -1 | grep -o '[0-9]*')
  failed=$(grep -o 'failed="[0-9]*"' "$work/results.xml" | head -1 | grep -o '[0-9]*')
  echo "$passed passed, $failed failed"
fi
exit $status
