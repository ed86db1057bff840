#!/usr/bin/env bash
# Builds the native stand-ins (ROCKEY2.DLL licence key, kernel32 calls) into the install folder $1.
set -euo pipefail
out=${1:?install folder}
cd "$(dirname "$0")"
gcc -shared -fPIC -O2 -o "$out/libRockey2.so" rockey2.c
gcc -shared -fPIC -O2 -o "$out/libkernel32stub.so" kernel32.c
