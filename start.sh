#!/usr/bin/env bash
# Builds and starts the Configurizer Sample program under Mono, under Xvfb where no display is set.
set -euo pipefail
cd "$(dirname "$0")/WindowsApplication1/src"
dotnet build -nologo -v q
cd bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then exec mono WindowsApplication1.exe; else exec xvfb-run -a mono WindowsApplication1.exe; fi
