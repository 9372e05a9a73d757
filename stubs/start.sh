#!/bin/sh
# Starts the program with its stand-ins: builds the DLL stand-in, the program and the controller
# stand-in, starts the controller stand-in (bus addresses and options as arguments, see
# controller/Controller.vb) and then the program under Mono, under Xvfb where there is no display.
set -e
here=$(cd "$(dirname "$0")" && pwd)
top=$(dirname "$here")
out="$top/src/bin/Debug/net48"
sh "$here/native/build.sh"
dotnet build "$top/src/Brivinor.vbproj" -nologo -v q
dotnet build "$here/controller/ControllerStandin.vbproj" -nologo -v q
cp "$here/Brivinor.exe.config" "$here/native/build/libdevicestandin.so" "$out/"
sh "$here/pictures.sh" "$out"
sh "$here/printer.sh" || echo "no printer: J18 and J19 need CUPS with cups-pdf"
export DEVICE_STANDIN_ADDRESS="${DEVICE_STANDIN_ADDRESS:-127.0.0.1:41209}"
export MONO_IOMAP=all
mono "$here/controller/bin/Debug/net48/ControllerStandin.exe" "$@" &
standin=$!
trap 'kill $standin' EXIT
cd "$out"
if [ -n "$DISPLAY" ]; then mono Brivinor.exe; else xvfb-run -a -s "-screen 0 1024x768x24" mono Brivinor.exe; fi
