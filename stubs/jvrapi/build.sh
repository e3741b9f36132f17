#!/bin/bash
# Builds the print-engine stand-in (jvrapi100.c) as libjvrapi100.so beside the programs (out/) and the
# tests (out/tests/), where Mono looks for Lib "jvrapi100.dll".
set -e
cd "$(dirname "$0")"
mkdir -p ../../out/tests
gcc -shared -fPIC -O2 -Wall -o ../../out/libjvrapi100.so jvrapi100.c
cp ../../out/libjvrapi100.so ../../out/tests/libjvrapi100.so
