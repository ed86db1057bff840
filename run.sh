#!/usr/bin/env bash
# Starts one program from the install folder: ./run.sh server|client|setup|cards|webmanager|startserver|removeserver|clearcache [args]
set -euo pipefail
cd "$(dirname "$0")/out"
name=${1:?name: server client setup cards webmanager startserver removeserver clearcache}; shift
case "$name" in
  server) exe="MELNEZO Server.exe" ;;
  client) exe="AlveZo.exe" ;;
  setup) exe="ServerSetup.exe" ;;
  cards) exe="Card designer.exe" ;;
  webmanager) exe="WebServerManager.exe" ;;
  startserver) exe="StartServer.exe" ;;
  removeserver) exe="RemoveServer.exe" ;;
  clearcache) exe="ClearClientCache.exe" ;;
  *) echo "unknown program: $name" >&2; exit 2 ;;
esac
export MONO_IOMAP=all
# Printing goes through CUPS: a PDF printer queue (Debian's cups-pdf) stands in for the operators' printers.
if command -v cupsd >/dev/null; then
  pgrep -x cupsd >/dev/null || cupsd
  lpstat -d 2>/dev/null | grep -q PDF || { lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null; lpadmin -d PDF; }
fi
if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then
  # -noreset: see build.sh (a reset as the program's first X connection closes drops its next one)
  exec xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" mono "$exe" "$@"
fi
exec mono "$exe" "$@"
