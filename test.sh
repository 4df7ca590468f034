#!/usr/bin/env bash
# Builds every project of the solution and runs every test under Mono, in a virtual X display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build VoIP.slnx -nologo -v quiet
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48"
# The program keeps its files beside the running executable, so its tests run from a copy of the
# runner in their own folder; HOME keeps the settings (Mono's registry) apart from the user's.
tests=App/tests/bin/Debug/net48
cp "$runner"/* "$tests"/
export HOME="$(mktemp -d)" MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1280x1024x24" bash -c "
  mono '$runner/xunit.console.exe' tests/bin/Debug/net48/Libraries.Tests.dll -noshadow &&
  cd '$tests' && mono xunit.console.exe App.Tests.dll -noshadow"
