#!/bin/bash
# Builds the program (src/bin/Debug) and the tests (tests/bin/Debug) with the .NET SDK.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/AppSettings.Tests.vbproj -nologo -clp:ErrorsOnly -v:q
