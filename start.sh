#!/usr/bin/env bash
# Starts the program under Mono with its stand-ins: the IR and difficulty-table pages of
# stubs/web served on 127.0.0.1:8000, and Xvfb when there is no display. On the first start
# the settings point at that server (later, 設定 > 設定 changes them).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src -v q -nologo
out="$PWD/src/bin/Debug/net48"
python3 -m http.server 8000 --bind 127.0.0.1 --directory stubs/web >/dev/null 2>&1 &
server=$!
trap 'kill $server' EXIT
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  sleep 2
fi
hash=$(printf '%s' "file://$out/LunaticRaveIRmemoPE.exe" | sha1sum | cut -d' ' -f1)
config="$HOME/.local/share/LunaticRaveIRmemoPE/LunaticRaveIRmemoPE.exe_Url_$hash/user.config"
if [ ! -f "$config" ]; then
  mkdir -p "$(dirname "$config")"
  cat > "$config" <<XML
<?xml version="1.0" encoding="utf-8"?>
<configuration>
  <configSections>
    <sectionGroup name="userSettings" type="System.Configuration.UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089">
      <section name="LunaticRaveIRmemoPE.My.MySettings" type="System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089" requirePermission="false" />
    </sectionGroup>
  </configSections>
  <userSettings>
    <LunaticRaveIRmemoPE.My.MySettings>
      <setting name="LunaticRaveIR" serializeAs="String"><value>http://127.0.0.1:8000/ir/</value></setting>
      <setting name="LunaticRaveIR2" serializeAs="String"><value>.html?player=</value></setting>
      <setting name="難易度表" serializeAs="String"><value>http://127.0.0.1:8000/table.html</value></setting>
    </LunaticRaveIRmemoPE.My.MySettings>
  </userSettings>
</configuration>
XML
fi
cd "$out"
MONO_IOMAP=all mono LunaticRaveIRmemoPE.exe
