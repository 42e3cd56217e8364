#!/usr/bin/env bash
# Starts the stand-in drive (stubs/DriveStub) on a pseudo-terminal pair made with socat, and links
# the program's end as COM1 (or $PORT) in the current directory, where the program looks for it.
# Usage: start-drive.sh [S|R] [232|485] [unit ID in hex] [version digit]
# It runs until it is stopped; the stand-in ends with it.
here=$(cd "$(dirname "$0")" && pwd)
exe=${DRIVE_EXE:-$here/DriveStub/bin/Debug/net48/DriveStub.exe}
port=${PORT:-COM1}
rm -f "$port"
exec socat pty,raw,echo=0,link="$port" EXEC:"mono $exe ${1:-S} ${2:-485} ${3:-01} ${4:-3}"
