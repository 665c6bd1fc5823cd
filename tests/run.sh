#!/bin/bash
# Builds the program, its library, the host API stand-in and the tests, then runs the tests under
# Xvfb against the SQL Server stand-in, which must already listen on localhost:1433 (README.md).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/JKOPTDelegacje.Tests -nologo -v q
RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# The tests get their own HOME: Mono keeps the registry and the file dialog's state there.
export LANG=pl_PL.UTF-8 MONO_IOMAP=all HOME="$(mktemp -d)"
xvfb-run -a mono "$RUNNER" tests/JKOPTDelegacje.Tests/bin/Debug/net48/JKOPTDelegacje.Tests.dll -parallel none
