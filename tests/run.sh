#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Xvfb with Mono,
# through the stand-in server as http_proxy. Any argument names the one test to run.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build stubs/Server -o stubs/bin -nologo -v q
dotnet build tests/URLTools.Tests -o tests/bin -nologo -v q
# A network namespace where nothing answers, for the tests without internet: loopback stays up,
# since Mono's WinForms talks to itself through it, but pings to it are dropped.
ip netns delete urltools-offline 2>/dev/null || true
ip netns add urltools-offline
ip netns exec urltools-offline ip link set lo up
ip netns exec urltools-offline nft 'add table inet offline; add chain inet offline input { type filter hook input priority 0; }; add rule inet offline input icmp type echo-request drop'
cd tests/bin
export MONO_IOMAP=all http_proxy=http://127.0.0.1:18080
xvfb-run -a -s "-screen 0 1024x768x24" mono URLTools.Tests.exe "$@"
