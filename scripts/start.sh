#!/usr/bin/env bash
# Builds the program and starts it under Mono against the database welvovik on the local MariaDB
# (created and loaded on first use). Uses the user's display, or Xvfb where there is none.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/setup.sh welvovik
dotnet build 002_Welvovik/src/Welvovik.vbproj -c Release -v q -nologo
export MONO_IOMAP=all LANG=it_IT.UTF-8
cd 002_Welvovik/src/bin/Release/net48
if [ -n "${DISPLAY:-}" ]; then exec mono Welvovik.exe "$@"; else exec xvfb-run -a mono Welvovik.exe "$@"; fi
