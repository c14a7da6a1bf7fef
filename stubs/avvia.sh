#!/usr/bin/env bash
# Starts DorveNia (or, with "updatemanager", UpdateManager alone) here: builds the solution, starts
# the stand-ins it needs from stubs/ (SOAP services on 127.0.0.1:8731, update server on
# 127.0.0.1:8790) and runs the program under Mono, on $DISPLAY or, without one, under xvfb-run.
# The USB device stand-ins are driven through the file named by $DORVENIA_USB (see the README).
set -eu
cd "$(dirname "$0")/.."
dotnet build DorveNia.slnx -v q -nologo >/dev/null
export MONO_IOMAP=all LANG=it_IT.UTF-8 USERPROFILE="${USERPROFILE:-$HOME}"
mono stubs/SoapServer/bin/Debug/SoapServer.exe 8731 & soap=$!
mono stubs/UpdateServer/bin/Debug/UpdateServer.exe 8790 & upd=$!
trap 'kill $soap $upd 2>/dev/null' EXIT
if [ "${1:-}" = updatemanager ]; then cd 006_UpdateManager/src/bin/Debug; exe=UpdateManager.exe
else cd 005_DorveNia/src/bin/Debug; exe=DorveNia.exe; fi
if [ -n "${DISPLAY:-}" ]; then mono "$exe"; else xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe"; fi
