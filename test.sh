#!/usr/bin/env bash
# Builds everything, starts the quote stand-in on this machine and runs the tests under Mono.
# Needs a display (DISPLAY, such as Xvfb's) for the forms.
set -eu
cd "$(dirname "$0")"
port=${QUOTESITE_PORT:-18080}
dotnet build AlteNo.slnx
mono stubs/quotesite/bin/Debug/net48/QuoteSite.exe "$port" &
site=$!
trap 'kill $site' EXIT
until (echo > /dev/tcp/127.0.0.1/"$port") 2>/dev/null; do kill -0 $site; sleep 0.2; done
cd tests/AlteNo.Tests/bin/Debug/net48
http_proxy=http://127.0.0.1:$port/ MONO_IOMAP=all mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  AlteNo.Tests.dll -noappdomain -parallel none
