#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb
# with a HOME, a temporary folder and a Mono registry of the run's own.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$here/AllFoldersandFilesTree.Tests.vbproj"
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
scratch=$(mktemp -d)
mkdir -p "$scratch/home" "$scratch/tmp"
export HOME="$scratch/home" TMPDIR="$scratch/tmp" MONO_REGISTRY_PATH="$scratch/registry" MONO_IOMAP=all
timeout 1200 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$here/bin/Debug/net48/AllFoldersandFilesTree.Tests.dll" \
    -parallel none -appdomains denied -noshadow "$@"
