#!/bin/bash
# Starts the stand-in of the DWS web server (stubs/server) on 127.0.0.1:${DWC_PORT:-8787}, serving a
# copy of stubs/server/www in $DWC_RUN/www with the stand-in program (stubs/program) as the DWC
# installer and as the updates of pktagent.exe and VARAFM.exe. stubs/start.sh points DWC at it.
set -e
here=$(cd "$(dirname "$0")" && pwd)
export DWC_RUN=${DWC_RUN:-$here/../run}
dotnet build "$here/server/DWSServer.vbproj" -v q -nologo >/dev/null
dotnet build "$here/program/StandInProgram.vbproj" -v q -nologo >/dev/null
www=$DWC_RUN/www
rm -rf "$www" && mkdir -p "$www" && cp -a "$here/server/www/." "$www/"
program=$here/program/bin/Debug/net48/StandInProgram.exe
mkdir -p "$www/downloads/ph3j_sw/pktagent_1_2_0_0.zip" "$www/downloads/vara"
cp "$program" "$www/downloads/DWC_Setup.exe"
cp "$program" "$www/downloads/beta/DWC_Setup.exe"
cp "$program" "$www/downloads/ph3j_sw/pktagent_1_2_0_0.zip/pktagent.exe"
cp "$program" "$www/downloads/vara/VARAFM.exe"
exec mono "$here/server/bin/Debug/net48/DWSServer.exe" "$www" "${DWC_PORT:-8787}"
