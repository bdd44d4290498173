#!/usr/bin/env bash
# Builds MeteoWatcherIII, its stand-ins and tests, then runs the tests under Mono and Xvfb in a
# Spanish culture, with a home folder of their own.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
bash "$top/stubs/setup.sh"
dotnet build "$top/tests/MeteoWatcherIII.Tests.vbproj" -nologo -v q -clp:ErrorsOnly -clp:NoSummary
home=$(mktemp -d)
export DOTNET_CLI_HOME="$HOME" NUGET_PACKAGES="${NUGET_PACKAGES:-$HOME/.nuget/packages}" DOTNET_CLI_UI_LANGUAGE=en
HOME="$home" LANG=es_ES.UTF-8 MONO_IOMAP=all LD_PRELOAD="$top/stubs/pty/ptyserial.so" \
  xvfb-run -a -s '-screen 0 1024x768x24' dotnet test "$top/tests/MeteoWatcherIII.Tests.vbproj" --no-build "$@"
