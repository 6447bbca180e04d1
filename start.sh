#!/bin/bash
# Starts the FileIce site stand-in with one account, demo / secret, on port FILEICE_PORT (8765), and FileIce on it
# through the browser engine stand-in. Record a download: curl "http://127.0.0.1:8765/download.php?user=demo&amount=0.25"
cd "$(dirname "$0")" || exit 1
PORT=${FILEICE_PORT:-8765}
for P in src/FileIce.vbproj stubs/*/*.vbproj; do dotnet build -v q -nologo "$P" >/dev/null || exit 1; done
mono stubs/FileIceSite/bin/Debug/net48/FileIceSite.exe "$PORT" demo:secret &
trap 'kill $!' EXIT
export LANG=en_US.UTF-8 FONTCONFIG_FILE=$PWD/fonts.conf MONO_BROWSER_ENGINE=webkit
export MONO_PATH=$PWD/stubs/MonoWebKit/bin/Debug/net48 MONO_WEBKIT_MAP=https://fileice.net=http://127.0.0.1:$PORT
mono src/bin/Debug/net48/FileIce.exe
