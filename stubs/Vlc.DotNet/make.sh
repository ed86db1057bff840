#!/usr/bin/env bash
# The client looks for an installed VLC by its library VideoLAN\VLC\libvlc.dll under Program Files, which
# Mono gives as "", so the path is taken beside the programs; Mono 6.8 keeps the backslash in the folder
# name (MONO_IOMAP has no effect there). The player here is the Vlc.DotNet.Forms stand-in, which needs no
# VLC: this puts the marker file it is found by into the install folder $1 (both spellings of the folder).
set -euo pipefail
out=${1:?install folder}
for dir in "$out/VideoLAN\\VLC" "$out/VideoLAN/VLC"; do
  mkdir -p "$dir"
  echo "Marker for the Vlc.DotNet.Forms stand-in (stubs/Vlc.DotNet): no VLC library is loaded." > "$dir/libvlc.dll"
done
