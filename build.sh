#!/usr/bin/env bash
# Builds every part into one install folder, out/ (see README). "./build.sh test" also runs the tests.
set -euo pipefail
cd "$(dirname "$0")"

# What the build and the programs need from Debian, installed when missing.
need=()
for p in mono-complete xvfb xauth libgdiplus nginx-light mono-fastcgi-server4 sqlite3 cups printer-driver-cups-pdf; do
  dpkg -s "$p" >/dev/null 2>&1 || need+=("$p")
done
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

dotnet build All.slnx -nologo -v q -clp:ErrorsOnly
# Data files the programs read beside themselves.
cp Info.txt out/
# Each part or stand-in that makes more of the install folder (databases, native libraries, ...) has a make.sh.
for s in */make.sh stubs/*/make.sh; do
  [ -f "$s" ] && bash "$s" "$PWD/out"
done

[ "${1:-}" = "test" ] || exit 0

for p in tests/*/*.*proj; do
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472)/xunit.console.exe
export MONO_IOMAP=all
# The card and report print tests print through CUPS, to the PDF queue that run.sh sets up as well.
pgrep -x cupsd >/dev/null || cupsd
lpstat -d 2>/dev/null | grep -q PDF || { lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null; lpadmin -d PDF; }
# Tests that create forms need a display: under Xvfb when there is none. -noreset: by default Xvfb resets
# when its last client leaves, and a Mono program's first connection (libgdiplus reading the DPI) leaves
# just before WinForms connects, which a busy machine lets fall into the reset ("Could not open display").
xvfb=(); [ -n "${DISPLAY:-}" ] || xvfb=(xvfb-run -a -s "-screen 0 1280x1024x24 -noreset")
passed=0; failed=0
for dll in tests/*/bin/*.Tests.dll; do
  xml=$(mktemp)
  # The verdict is read from the results file: Mono's WinForms can crash in a finalizer as the runner exits.
  # Each run in a session of its own: what it started and left behind (a server, a stand-in) ends with it.
  sid=$(mktemp)
  setsid -w bash -c 'echo $$ > "$0"; exec timeout 1200 "$@"' "$sid" "${xvfb[@]}" mono "$runner" "$dll" -noappdomain -xml "$xml" || true
  pkill -KILL -s "$(cat "$sid")" || true; rm -f "$sid"
  # The server's fixed client ports stay taken while its closed connections wait out TIME-WAIT
  # (Mono's listener binds without SO_REUSEADDR): the next run's server would fail to start.
  for i in $(seq 90); do ss -Htan '( sport = :54321 or sport = :54322 )' | grep -q . || break; sleep 1; done
  # A run that hung and was ended leaves no results: it counts as one failure.
  p=$(grep -o 'passed="[0-9]*"' "$xml" | head -1 | tr -dc 0-9 || true); f=$(grep -o 'failed="[0-9]*"' "$xml" | head -1 | tr -dc 0-9 || true)
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-1}))
  rm -f "$xml"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
