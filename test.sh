#!/bin/sh
# Builds every part and runs all tests. Starts what the tests need on 127.0.0.1 only (the FTP
# server on port 21, the licence server's stand-in, a virtual display) and stops it after.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build myFtp/tests/myFtp.Tests.csproj -nologo -v q
dotnet build TestFtp/tests/TestFtp.Tests.vbproj -nologo -v q

export FTP_ROOT="$(mktemp -d)" FTP_USER=ftpuser FTP_PASS=ftppass
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -d "$FTP_ROOT" -u "$FTP_USER" -P "$FTP_PASS" >/dev/null 2>&1 &
FTPD=$!
/usr/bin/python3 stubs/licence_server.py >/dev/null 2>&1 &
LICENCE=$!
trap 'kill $FTPD $LICENCE 2>/dev/null; rm -rf "$FTP_ROOT"' EXIT
sleep 1

XUNIT="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48"
mono "$XUNIT/xunit.console.exe" myFtp/tests/bin/Debug/net48/myFtp.Tests.dll -noappdomain -parallel none
# The program finds App_data beside the running exe, so the runner runs from the tests' folder.
VBTESTS=TestFtp/tests/bin/Debug/net48
cp "$XUNIT"/* "$VBTESTS"/
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$VBTESTS/xunit.console.exe" "$VBTESTS/TestFtp.Tests.dll" -noappdomain -parallel none
