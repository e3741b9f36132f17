#!/bin/bash
# Builds the KERNEL32 INI stand-in as libKERNEL32.so beside the programs (out/) and the tests (out/tests/),
# where Mono looks for Lib "KERNEL32".
set -e
cd "$(dirname "$0")"
mkdir -p ../../out/tests
gcc -shared -fPIC -O2 -Wall -o ../../out/libKERNEL32.so kernel32.c
cp ../../out/libKERNEL32.so ../../out/tests/libKERNEL32.so
