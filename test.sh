#!/bin/bash
# Builds FileIce, its stand-ins and its tests, and runs the tests under Xvfb with a window manager (openbox).
cd "$(dirname "$0")" || exit 1
dotnet build -v q -nologo tests/FileIce.Tests.vbproj || exit 1
export LANG=en_US.UTF-8 FONTCONFIG_FILE=$PWD/fonts.conf RUNNER=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
xvfb-run -a -s "-screen 0 1024x768x24" sh -c 'openbox & sleep 1; mono "$RUNNER" tests/bin/Debug/net48/FileIce.Tests.dll -parallel none -noappdomain'
