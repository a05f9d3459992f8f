#!/bin/bash
# Builds the stand-ins into each folder given (the program's output folder, the tests').
set -e
cd "$(dirname "$0")"
for out in "$@"; do
    out=$(cd "../$out" && pwd)
    dotnet build WScriptShell/WScriptShell.vbproj -o "$out" > /dev/null
    dotnet build eQSL/eQSL.vbproj -o "$out" > /dev/null
    for lib in user32 THW2VBNET Hamlog50; do
        gcc -shared -fPIC -o "$out/lib$lib.so" native/$lib.c
    done
done
