#!/usr/bin/env bash
# Builds the program, starts the server stand-in on a loopback port (PORT, default 8088), writes a
# settings file pointing at it if there is none, and runs the program on the current display.
set -euo pipefail
cd "$(dirname "$0")"
port=${PORT:-8088}
dotnet build 002_RENBEBEXMain/src/RENBEBEXMain.vbproj -nologo -v q
dotnet build stubs/Server/Server.csproj -nologo -v q
bin=002_RENBEBEXMain/src/bin/Debug
[ -f $bin/ZenleZaSetup.xml ] || cat > $bin/ZenleZaSetup.xml <<XML
<ZenleZaSetup>
  <ServerURL>127.0.0.1:$port</ServerURL>
  <ServerSharedRoot>/Login/</ServerSharedRoot>
  <Account_Code>DEMO</Account_Code>
  <SuppressSecuredTransport>True</SuppressSecuredTransport>
</ZenleZaSetup>
XML
mono stubs/Server/bin/Debug/Server.exe $port &
server=$!
trap 'kill $server' EXIT
cd $bin && MONO_IOMAP=all mono RENBEBEXMain.exe
