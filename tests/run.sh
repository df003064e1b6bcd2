#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb with a
# HOME of their own (Mono keeps the registry under HOME), so that no user's settings are touched,
# and a temp folder inside it.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Tests.vbproj -nologo -v quiet
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
home=$(mktemp -d)
trap 'rm -rf "$home"' EXIT
mkdir "$home/tmp"
# -noappdomain: unloading the tests' app domain under Mono now and then hangs once they have run.
HOME="$home" TMPDIR="$home/tmp" MONO_IOMAP=all xvfb-run -a mono "$runner" bin/Debug/net48/Tests.dll -parallel none -noappdomain
