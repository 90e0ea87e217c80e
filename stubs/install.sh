#!/usr/bin/env bash
# Installiert, was Bau, Start und Tests brauchen (Debian-Pakete); das dotnet SDK ist vorhanden.
set -euo pipefail
pakete="mono-complete xvfb xauth cups cups-pdf cups-client xdg-utils"
if ! dpkg -s $pakete > /dev/null 2>&1; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $pakete > /dev/null
fi
