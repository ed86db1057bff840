#!/usr/bin/env bash
# Builds the native stand-in for the desk reader's Windows DLLs (hid.dll, setupapi.dll, kernel32,
# user32: no HID device present) into the install folder $1 as libNativeHid.so.
set -euo pipefail
out=${1:?install folder}
cd "$(dirname "$0")"
gcc -shared -fPIC -O2 -Wall -o "$out/libNativeHid.so" nativehid.c
