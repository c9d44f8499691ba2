#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Xvfb with Mono,
# through the stand-in server as http_proxy. Any argument names the one test to run.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build stubs/Server -o stubs/bin -nologo -v q
dotnet build tests/URLTools.Tests -o tests/bin -nologo -v q
cd tests/bin
export MONO_IOMAP=all http_proxy=http://127.0.0.1:18080
xvfb-run -a -s "-screen 0 1024x768x24" mono URLTools.Tests.exe "$@"
