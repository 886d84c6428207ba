#!/bin/sh
# Starts the compass stand-in (simulated compass device on /dev/ttyS<n>, default 9), building the pty shim
# that Mono needs first. Options go to compass.py (--port N, --kind plain|gyro|av, --gps N, --radio, -v, ...).
# Start the program with LD_PRELOAD=<this folder>/libptyshim.so MONO_IOMAP=all mono eCompassTest.exe
cd "$(dirname "$0")" || exit 1
[ libptyshim.so -nt ptyshim.c ] || gcc -shared -fPIC -O2 -o libptyshim.so ptyshim.c -ldl || exit 1
exec python3 compass.py "$@"
