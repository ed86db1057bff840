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
# door state icons Door<type><door 0-3><lock 0-3><alarm 0-3>, as the client names them from the events
for n in {0..2}{0..3}{0..3}{0..3}; do
  [ ! -f "$out/Ikoni/Door$n.ico" ] && cp Ikoni/blank.ico "$out/Ikoni/Door$n.ico"
done
# the ID type pictures of the users screen (idtype0..9.png, one per TokenTypes value): blank placeholders
for i in 0 1 2 3 4 5 6 7 8 9; do
  [ ! -f "$out/Ikoni/idtype$i.png" ] && cp Ikoni/idtype.png "$out/Ikoni/idtype$i.png"
done
# the About box background (Intro.png beside the client): a blank placeholder
[ -f "$out/Intro.png" ] || cp Ikoni/idtype.png "$out/Intro.png"
# Sounds\ (the sounds a scenario plays; the scenario screen lists the folder): a silent placeholder.
mkdir -p "$out/Sounds"
[ -f "$out/Sounds/Silence.wav" ] || printf 'RIFF\x24\x00\x00\x00WAVEfmt \x10\x00\x00\x00\x01\x00\x01\x00\x40\x1f\x00\x00\x40\x1f\x00\x00\x01\x00\x08\x00data\x00\x00\x00\x00' > "$out/Sounds/Silence.wav"
exit 0
