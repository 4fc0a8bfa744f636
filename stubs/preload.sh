#!/bin/sh
# Builds ptyioctl.so, the stand-in for a serial port's modem lines (ptyioctl.c), with the
# machine's C compiler and runs the given command with it preloaded.
stubs=$(cd "$(dirname "$0")" && pwd)
cc -shared -fPIC -o "$stubs/ptyioctl.so" "$stubs/ptyioctl.c" -ldl || exit 1
LD_PRELOAD="$stubs/ptyioctl.so" exec "$@"
