#!/usr/bin/env bash
# Builds what is needed, lays out run/ (the program, Plugin/, the data folders and the stand-ins
# from stubs/) and starts the clock there under the current DISPLAY.
set -euo pipefail
cd "$(dirname "$0")"
make -s -C stubs
for p in $(grep -o '[0-9]*_[A-Za-z]*/src/[A-Za-z]*\.vbproj' zalvozo.slnx | grep -v SolmeTixPlugin); do
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
mkdir -p run/Plugin
cp -r 001_zalvozo/Skin 001_zalvozo/img 001_zalvozo/lang run/ 2>/dev/null || true
cp 001_zalvozo/help/help.chm run/
# Unlinked first, not written over: a clock that runs keeps the copy it has loaded.
cp --remove-destination stubs/libwinapi.so run/
for dll in run/Plugin/*.dll; do
  [ -e "$dll" ] && cp stubs/winapi.dll.config "$dll.config"
done
# Plugin settings and texts; settings saved by an earlier run are kept, texts are updated.
for d in 00*/Plugin; do
  cp -rn "$d"/. run/Plugin/
  cp "$d"/*English.xml "$d"/*Japanese.xml run/Plugin/
done
export MONO_HELP_VIEWER=xchm
cd run
export LD_LIBRARY_PATH="$PWD${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
exec mono --debug zalvozo.exe "$@"
