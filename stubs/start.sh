#!/bin/bash
# Starts DWC on the stand-in station: copies stubs/station to $DWC_RUN/DWS (once, so settings
# survive a restart), writes the Mono registry value InstallPath and the settings that point every
# server address of DWC at the stand-in web server on this machine ($DWC_SERVER), puts the
# notepad.exe/explorer.exe stand-ins on PATH and runs DWC.exe with the arguments given, e.g.
# autorun profile=Default mode=RMSPacket.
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
  server=${DWC_SERVER:-http://127.0.0.1:${DWC_PORT:-8787}}
  for s in URL_TEST_INTERNET_CONNECTION=127.0.0.1 DWS_URL=$server/ DWS_REVISION_HISTORY_URL=$server/revisionhistory.html \
      DWS_DOWNLOAD_URL=$server/downloads/ DWS_DOWNLOAD_URL_BETA=$server/downloads/beta DWS_DOWNLOAD_PAGE=$server/download_dws.html \
      DWS_CHECK_ITEMFILE_URL=$server/downloads/dwc_checks_v2_6.txt PH3J_DOWNLOAD_URL=$server/downloads/ph3j_sw/ \
      PH3J_DOWNLOAD_BETA_URL=$server/downloads/ph3j_beta_sw/ DWS_USAGE_WEBSITE_URL=$server/logger/dwc_usage.php \
      DWS_YOUTUBE_CHANNEL=$server/youtube.html UPDATER_DOWNLOAD=$server/downloads UPDATER_DOWNLOAD_BETA=$server/downloads/beta \
      DWS_SYNC_URL=$server/scripts/; do echo "<value name=\"${s%%=*}\" type=\"string\">${s#*=}</value>"; done
  echo '</values>'
} > "$key/values.xml"
export MONO_REGISTRY_PATH=$DWC_RUN/registry MONO_IOMAP=all PATH=$here/bin:$PATH
cd "$DWC_RUN"
exec mono "$exe" "$@"
