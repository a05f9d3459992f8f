#!/bin/bash
# Builds the stand-ins into each folder given (the program's output folder, the tests').
set -e
cd "$(dirname "$0")"
for out in "$@"; do
    out=$(cd "../$out" && pwd)
    dotnet build WScriptShell/WScriptShell.vbproj -o "$out" > /dev/null
done
