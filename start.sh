#!/usr/bin/env bash
# Builds and starts the program under Mono. Its working folder (Data, Note_de_calcul, Aide,
# cfg_PlancherBA_EC2.ini) is the build's output folder src/bin/Release/net48.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src -c Release -nologo -v q
cd src/bin/Release/net48
export MONO_IOMAP=all LANG=fr_FR.UTF-8
if [ -n "${DISPLAY:-}" ]; then
  exec mono PlancherBAEC2.exe
else
  exec xvfb-run -a -s "-screen 0 1920x1080x24" mono PlancherBAEC2.exe
fi
