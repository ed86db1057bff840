#!/usr/bin/env bash
# Copies the report layouts into the install folder's Reports\ (read by the client, the server and the web report).
set -euo pipefail
mkdir -p "$1/Reports"
cp "$(dirname "$0")"/*.rpt "$1/Reports/"
# the server's scheduled report tasks write into these (Tip 3 saved reports, Tip 2 reports waiting to be mailed)
mkdir -p "$1/Saved Reports" "$1/MailReports"
