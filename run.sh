#!/usr/bin/env bash
# Readies this machine (Debian's packages, the server stand-in), then starts the launcher from its
# own folder, or with "test" builds it and runs the tests.
set -e
cd "$(dirname "$0")"
pkgs="mono-complete xvfb nginx openssl zip"
dpkg -s $pkgs >/dev/null 2>&1 || { apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $pkgs >/dev/null; }
bash stubs/gameserver.sh
export PATH="$PWD/stubs/bin:$PATH"
if [ "$1" = test ]; then
  exec xvfb-run -a dotnet test tests
fi
dotnet build src -v q -nologo
cp -r stubs/wotlk src/bin/Debug/net48/
mkdir -p ~/Downloads
cd src/bin/Debug/net48
if [ -n "$DISPLAY" ]; then exec mono Launcher.exe; fi
exec xvfb-run -a -s "-screen 0 1600x1000x24" mono Launcher.exe
