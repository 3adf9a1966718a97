#!/usr/bin/env bash
# Builds and starts ToDoT under Mono with its stand-ins: paths with backslashes, the registry key
# that names where PKZIP25.EXE lies, and the program folder with the stand-in programs.
# Without a desktop, start it as: xvfb-run -a ./run.sh
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/src/ToDoT.vbproj" -v q -nologo > /dev/null
bin="$root/src/bin/Debug/net48"
export MONO_IOMAP=all MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$HOME/.todot-registry}"
"$root/registry.sh" "$bin"
mkdir -p "$HOME/todot" && cd "$HOME/todot"
exec mono "$bin/ToDoT.exe" "$@"
