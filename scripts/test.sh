#!/usr/bin/env bash
# Builds the solution and runs every test under Mono and Xvfb, against a fresh database
# welvovik_test on the local MariaDB.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/setup.sh welvovik_test fresh
export MONO_IOMAP=all LANG=it_IT.UTF-8
xvfb-run -a dotnet test Welvovik.sln
