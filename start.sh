#!/bin/sh
# Starts the program as a user would, with the licence server's stand-in running on 127.0.0.1.
# Under Xvfb: xvfb-run -a -s "-screen 0 1280x1024x24" ./start.sh
cd "$(dirname "$0")"
dotnet build TestFtp/src/TestFtp.vbproj -nologo -v q || exit 1
/usr/bin/python3 stubs/licence_server.py >/dev/null 2>&1 &
LICENCE=$!
MONO_IOMAP=all mono TestFtp/src/bin/Debug/net48/TestFtp.exe
kill $LICENCE
