#!/bin/sh
# Starts the program on the user's display with the stand-ins it needs: the plotter, a running
# SolidWorks process and Excel's folder of open workbooks.
set -e
cd "$(dirname "$0")/.."
sh stubs/build-sldworks.sh
sh stubs/printer.sh
dotnet build src/BatchPrintSW.vbproj -nologo -v q
export MONO_IOMAP=all EXCEL_STANDIN_DIR="${EXCEL_STANDIN_DIR:-$HOME/excel-standin}"
mkdir -p "$EXCEL_STANDIN_DIR"
pgrep -x SLDWORKS >/dev/null || stubs/bin/SLDWORKS &
mono src/bin/Debug/net48/BatchPrintSW.exe || true
pkill -x SLDWORKS || true
