#!/usr/bin/env bash
# Starts the web stand-in on 127.0.0.1 and the program under Mono; the portal's fixed host reaches
# the stand-in through http_proxy. Data folder: $FREESOL_DATA (~/FreeSolDaten/), served files:
# $FREESOL_WEB (~/FreeSolWeb/), port: $PORTAL_PORT (8089).
set -eu
cd "$(dirname "$0")"
data="${FREESOL_DATA:-$HOME/FreeSolDaten/}"; web="${FREESOL_WEB:-$HOME/FreeSolWeb/}"; port="${PORTAL_PORT:-8089}"
exe="$PWD/src/bin/Debug/net48/20110225SelteLioWebseiteauslesen.exe"
portal="$PWD/stubs/Portal/bin/Debug/net48/Portal.exe"
[ -f "$exe" ] || dotnet build src -v q -nologo
[ -f "$portal" ] || dotnet build stubs/Portal -v q -nologo
mkdir -p "$data" "$web"
config="${XDG_DATA_HOME:-$HOME/.local/share}/20110225SelteLioWebseiteauslesen/$(basename "$exe")_Url_$(printf 'file://%s' "$exe" | sha1sum | cut -c1-40)/user.config"
if [ ! -f "$config" ]; then
  mkdir -p "$(dirname "$config")"
  section=_2011_02_25_SelteLio_Webseite_auslesen.My.MySettings
  cat > "$config" <<XML
<?xml version="1.0" encoding="utf-8"?>
<configuration>
  <configSections>
    <sectionGroup name="userSettings" type="System.Configuration.UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089">
      <section name="$section" type="System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089" requirePermission="false" />
    </sectionGroup>
  </configSections>
  <userSettings><$section>
    <setting name="Speicherort" serializeAs="String"><value>${data%/}/</value></setting>
  </$section></userSettings>
</configuration>
XML
fi
mono "$portal" "$port" "$web" & trap 'kill $!' EXIT
MONO_IOMAP=all http_proxy="http://127.0.0.1:$port" mono "$exe"
