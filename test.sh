#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Xvfb with Mono.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/App.Tests.vbproj -nologo -v q
export HOME="$(mktemp -d)" MONO_IOMAP=all
# A new user's home, with the Desktop folder that a file dialog opens in.
mkdir "$HOME/Desktop"
cd tests/bin/Debug/net48
xvfb-run -a mono App.Tests.exe
