#!/usr/bin/env bash
# Installs what is missing, builds, loads the database from db/, starts the site and runs the
# tests against both.
source "$(dirname "$0")/common.sh"

install_packages "${PACKAGES[@]}"
start_database reload
dotnet build "$ROOT/tests/Tests.vbproj" -nologo -v quiet
start_site
packages=${NUGET_PACKAGES:-$HOME/.nuget/packages}
mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" "$ROOT/tests/bin/Debug/net48/Tests.dll" -noshadow
