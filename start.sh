#!/usr/bin/env bash
# Starts the program here: services, database (kept between starts), build, then the exe under Mono
# (on this machine's display, or on Xvfb when there is none).
set -euo pipefail
cd "$(dirname "$0")"
bash scripts/services.sh
bash scripts/db.sh eldalor
dotnet build src/ELDALOR.vbproj -nologo -v q
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then
  exec mono src/bin/Debug/net48/ELDALOR.exe
else
  exec xvfb-run -a -s "-screen 0 1600x1000x24" mono src/bin/Debug/net48/ELDALOR.exe
fi
