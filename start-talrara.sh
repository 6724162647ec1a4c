#!/bin/bash
# Starts TalraRa under the current X display (arguments are passed on, e.g. -boot), on the stand-ins
# for what this machine lacks: stubs/windows-host.sh (the system drive folder, the registry keys
# every Windows has, reg.exe) and the update server stand-in on 127.0.0.1:8790, which the
# program's update settings are pointed at.
set -e
cd "$(dirname "$0")"
for p in TalraRa/TalraRa.vbproj stubs/reg/reg.vbproj stubs/updateserver/updateserver.vbproj; do
    dotnet build "$p" -nologo -v q > /dev/null
done
. stubs/windows-host.sh
out=TalraRa/bin/Debug/net48
sed -i 's#http://version.example/#http://127.0.0.1:8790/#; s#https://updates.example/#http://127.0.0.1:8790/#' $out/TalraRa.exe.config
mono stubs/updateserver/bin/updateserver.exe 8790 > /dev/null &
server=$!
trap 'kill $server' EXIT
mono $out/TalraRa.exe "$@"
