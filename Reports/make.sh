#!/usr/bin/env bash
# Copies the report layouts into the install folder's Reports\ (read by the client, the server and the web report).
set -euo pipefail
mkdir -p "$1/Reports"
cp "$(dirname "$0")"/*.rpt "$1/Reports/"
