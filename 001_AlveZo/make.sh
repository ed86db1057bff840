#!/usr/bin/env bash
# Install data of the client (001): the icon folder Ikoni\ the client loads at start. The icons are
# blank placeholders (one blank 16x16 icon under every name the client's code uses).
set -euo pipefail
cd "$(dirname "$0")"
out=${1:?install folder}
mkdir -p "$out/Ikoni"
while read -r name; do
  [ -n "$name" ] && [ ! -f "$out/Ikoni/$name.ico" ] && cp Ikoni/blank.ico "$out/Ikoni/$name.ico"
done < Ikoni/names.txt
exit 0
