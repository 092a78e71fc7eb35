#!/usr/bin/env bash
# Builds the program, starts the server stand-in on a loopback port (PORT, default 8088), writes a
# settings file pointing at it if there is none, packs the update the server serves, and runs the
# program on the current display.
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
# The update the server serves: the program's own files (not the zip library the updater runs on, nor the
# settings) and the version file named in Session.cs, holding the server's ClientVersion.
srv=stubs/Server/bin/Debug
version=$(grep -o '\w*Version\.txt' 001_RENBEBEXClasses/src/Session.cs)
rm -f $srv/ZenleZaPocketPC.cab
sed -n 's/^ClientVersion|//p' $srv/ServerData.txt > $srv/$version
(cd $bin && zip -q -r $OLDPWD/$srv/ZenleZaPocketPC.cab . -x 'ICSharpCode*' 'System.*' '*.pdb' '*.xml' '*.cab' '*Version.txt' '*_Current.exe')
zip -q -j $srv/ZenleZaPocketPC.cab $srv/$version
mono $srv/Server.exe $port &
server=$!
trap 'kill $server' EXIT
cd $bin && MONO_IOMAP=all mono RENBEBEXMain.exe
# Update Now hands over to the updater, which restarts the program from this folder: serve until both end.
while pgrep -f "$PWD/" >/dev/null; do sleep 1; done
