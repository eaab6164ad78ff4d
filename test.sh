#!/usr/bin/env bash
# Builds and starts the page (start.sh), then builds and runs the tests against it.
set -e
cd "$(dirname "$0")"
./start.sh
dotnet test tests/App.Tests/App.Tests.vbproj -nologo
