#!/usr/bin/env bash
# Installs what is missing, builds, starts PostgreSQL (creating the database from db/ when it
# is absent), the FastCGI server and nginx, and prints the address to open.
source "$(dirname "$0")/common.sh"

install_packages "${PACKAGES[@]}"
dotnet build "$ROOT/src/App.vbproj" -nologo -v quiet
start_database
start_site
echo "The lab result print home is served at ${SITE_URL}"
echo "Sign in as LABADMIN (hospital Main Hospital, counter C01, lab outlet LB01)."
