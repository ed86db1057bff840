#!/usr/bin/env bash
# Installs the web report's pages, configuration, global resources and flag images into
# "<install folder>/Web report/", beside the bin/ the build writes (Web_report.dll and the stand-ins it uses).
set -euo pipefail
src="$(cd "$(dirname "$0")" && pwd)/src"
dst="$1/Web report"
mkdir -p "$dst/App_GlobalResources" "$dst/Images"
cp "$src"/*.aspx "$src"/*.asmx "$src/web.config" "$dst/"
cp "$src/Resources/Resource.resx" "$dst/App_GlobalResources/"
cp "$src"/Images/*.png "$dst/Images/"
