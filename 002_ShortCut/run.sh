#!/bin/bash
# Starts ShortCut as a user would, from its output folder, where its relative files live. The
# printer, drive A:, C:\Temp and the forms' font are stand-ins on this machine (see README).
set -e
here=$(cd "$(dirname "$0")" && pwd)
bash "$here/../stubs/printer/start-printer.sh"
cd "$here/src/bin/Debug/net48"
mkdir -p A: C:/Temp
export MONO_IOMAP=all MONO_HELP_VIEWER=xchm FONTCONFIG_FILE="$here/../stubs/fonts/fonts.conf"
exec mono ShortCut.exe "$@"
