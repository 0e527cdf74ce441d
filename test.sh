#!/bin/bash
# Builds (unless --no-build) and runs every test under Xvfb with the xunit console runner on Mono.
# The run gets its own fresh HOME: settings (user.config) and the script window's recovery file stay apart from other runs.
set -e
cd "$(dirname "$0")"
[ "$1" = "--no-build" ] || dotnet build ActorToolkit.slnx
runner="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
home="$(mktemp -d)"
trap 'rm -rf "$home"' EXIT
HOME="$home" MONO_IOMAP=all env -u XDG_CONFIG_HOME -u XDG_DATA_HOME xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none
