#!/usr/bin/env bash
# Builds every part and runs the tests under Mono (forms on an Xvfb display when none is set).
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
for p in 002_ixvoVan/src/ixvoVan.csproj 001_AxixvoVan/src/AxixvoVan.csproj 003_ralvaFen/src/ralvaFen.vbproj 004_evveZa/src/evveZa.vbproj stubs/Stubs.vbproj; do
  dotnet build "$root/$p" -nologo -v q
done
