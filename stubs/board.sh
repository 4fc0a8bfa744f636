#!/bin/sh
# Stand-in for the servo controller board: a pseudo-terminal linked as /dev/ttyUSB0, whose other
# side prints in hex every byte that it receives, then the program with ptyioctl.so preloaded.
cd "$(dirname "$0")/.." || exit 1
socat -x -u PTY,link=/dev/ttyUSB0,raw,echo=0 OPEN:/dev/null &
sleep 1
sh stubs/preload.sh mono src/bin/Debug/net48/WindowsApplication1.exe
kill $!
