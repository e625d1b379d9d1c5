#!/usr/bin/env bash
# Builds the program, the module stand-in and the tests, and runs all tests under Xvfb with the
# pseudo-terminal fix of stubs/ preloaded.
set -e
cd "$(dirname "$0")"
mkdir -p stubs/bin
gcc -shared -fPIC -o stubs/bin/ptyioctl.so stubs/ptyioctl.c -ldl
LD_PRELOAD=$PWD/stubs/bin/ptyioctl.so xvfb-run -a dotnet test tests "$@"
