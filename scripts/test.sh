#!/usr/bin/env bash
# Installs what is missing, builds, loads the database from db/ and runs the tests.
source "$(dirname "$0")/common.sh"

install_packages mono-complete postgresql
start_database reload
dotnet build "$ROOT/tests/Tests.vbproj" -nologo -v quiet
packages=${NUGET_PACKAGES:-$HOME/.nuget/packages}
mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" "$ROOT/tests/bin/Debug/net48/Tests.dll" -noshadow
