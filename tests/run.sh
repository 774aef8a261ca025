#!/bin/sh
# Installs what is missing, builds, starts the device stand-in and runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")/.."
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v xauth >/dev/null || [ ! -x /usr/sbin/sshd ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb xauth openssh-server >/dev/null
fi
dotnet build tests/txtScreenShooter.Tests.vbproj -nologo -v q
sh stubs/txt-device/start.sh
cd tests/bin/Debug/net48
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe txtScreenShooter.Tests.dll -noshadow -noappdomain -parallel none
