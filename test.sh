#!/usr/bin/env bash
# Builds both parts and runs every test under Mono, the form's under Xvfb where no display is set.
# The database test wants PostgreSQL as .ci/run sets it up. The runner gets a home of its own: Mono's
# file dialog remembers its last folder there and hangs when that folder is gone.
set -euo pipefail
cd "$(dirname "$0")"
for project in Configurizer.Tests WindowsApplication1.Tests; do dotnet build -nologo -v q "$project"; done
runner=(env HOME="$(mktemp -d)" mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
    Configurizer.Tests/bin/Debug/net48/Configurizer.Tests.dll
    WindowsApplication1.Tests/bin/Debug/net48/WindowsApplication1.Tests.dll)
if [ -n "${DISPLAY:-}" ]; then "${runner[@]}"; else xvfb-run -a "${runner[@]}"; fi
