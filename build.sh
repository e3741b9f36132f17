#!/bin/bash
# Builds every part into out/ (programs, DLLs, INI files, native stand-ins) and the tests into out/tests/.
set -e
cd "$(dirname "$0")"
mkdir -p out/tests
for mk in stubs/*/build.sh; do [ -f "$mk" ] && bash "$mk"; done
dotnet build all.slnx -v q -nologo "$@"
