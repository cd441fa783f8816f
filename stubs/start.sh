#!/bin/bash
# Starts DWC on the stand-in station: copies stubs/station to $DWC_RUN/DWS (once, so settings
# survive a restart), writes the Mono registry value InstallPath (plus any DWS_* setting given as
# DWS_SETTINGS="NAME=value ..."), puts the notepad.exe/explorer.exe stand-ins on PATH and runs
# DWC.exe with the arguments given, e.g. autorun profile=Default mode=RMSPacket.
set -e
here=$(cd "$(dirname "$0")" && pwd)
export DWC_RUN=${DWC_RUN:-$here/../run}
mkdir -p "$DWC_RUN"
DWC_RUN=$(cd "$DWC_RUN" && pwd)
exe=$here/../src/bin/Debug/net48/DWC.exe
[ -f "$exe" ] || dotnet build "$here/../src/DWC.vbproj" >/dev/null
[ -d "$DWC_RUN/DWS" ] || cp -a "$here/station" "$DWC_RUN/DWS"
key="$DWC_RUN/registry/LocalMachine/software/dutchwinlinksystem team/dutch winlink system"
mkdir -p "$key"
{
  echo '<values>'
  echo "<value name=\"InstallPath\" type=\"string\">$DWC_RUN/DWS</value>"
  echo '<value name="Version" type="string">2.6.0</value>'
  for s in $DWS_SETTINGS; do echo "<value name=\"${s%%=*}\" type=\"string\">${s#*=}</value>"; done
  echo '</values>'
} > "$key/values.xml"
export MONO_REGISTRY_PATH=$DWC_RUN/registry MONO_IOMAP=all PATH=$here/bin:$PATH
cd "$DWC_RUN"
exec mono "$exe" "$@"
