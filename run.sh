#!/usr/bin/env bash
# bash run.sh test             builds everything (stand-ins included) and runs all tests
# bash run.sh start [VERSION]  builds, starts the portal stand-in (current version VERSION, default 1:
#                              start it with 2 to be told that an update is needed) and GaldeNo
set -eo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
xvfb() { if [ -n "$DISPLAY" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x800x24" "$@"; fi; }
case "$1" in
test)
  dotnet build tests/GaldeNo.Tests/GaldeNo.Tests.vbproj -nologo -v q
  cd tests/GaldeNo.Tests/bin
  rc=0
  xvfb mono xunit.console.exe GaldeNo.Tests.dll -noshadow | tee /tmp/galdeno-tests.log || rc=$?
  # the plain closing line: N passed, N failed
  awk -F'[:,] *' '/Total:/ {print $2-$4-$6-$8 " passed, " $4+$6 " failed"}' /tmp/galdeno-tests.log
  exit $rc ;;
start)
  dotnet build src/GaldeNo.vbproj -nologo -v q
  dotnet build stubs/Portal/Portal.vbproj -nologo -v q
  mono stubs/Portal/bin/Portal.exe 8642 "${2:-1}" &
  portal=$!
  trap 'kill $portal' EXIT
  sleep 1
  cd src/bin/Debug
  http_proxy=http://127.0.0.1:8642 xvfb mono GaldeNo.exe ;;
*)
  sed -n '2,4p' "$0"; exit 2 ;;
esac
