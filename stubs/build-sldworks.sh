#!/bin/sh
# Builds the SolidWorks process stand-in: stubs/SLDWORKS/SLDWORKS.vbproj bundled by mkbundle into
# the native executable stubs/bin/SLDWORKS, so that a process named SLDWORKS runs.
set -e
cd "$(dirname "$0")"
dotnet build SLDWORKS/SLDWORKS.vbproj -c Release -o SLDWORKS/bin/out -nologo -v q
mkdir -p bin
mkbundle --simple --machine-config /etc/mono/4.5/machine.config --config /etc/mono/config -o bin/SLDWORKS SLDWORKS/bin/out/SLDWORKS.exe
