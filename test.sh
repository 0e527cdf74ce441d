#!/bin/bash
# Builds (unless --no-build) and runs every test under Xvfb with the xunit console runner on Mono.
set -e
cd "$(dirname "$0")"
[ "$1" = "--no-build" ] || dotnet build ActorToolkit.slnx
runner="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none
