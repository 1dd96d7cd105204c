#!/bin/bash
# Starts the DingTalk server stand-in on 127.0.0.1:<port> (default 5082) unless something already
# listens there. What the site sends is stored in <folder> (default ${TMPDIR:-/tmp}/dingtalk), one
# JSON file per message. Builds the stand-in first if its exe is missing. Idempotent.
# Usage: start.sh [port] [folder]
set -e
here=$(cd "$(dirname "$0")" && pwd)
port=${1:-5082}
folder=${2:-${TMPDIR:-/tmp}/dingtalk}
listening() { (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; }
if listening; then exit 0; fi
exe="$here/bin/DingTalk/DingTalk.exe"
[ -f "$exe" ] || dotnet build "$here/DingTalk.csproj" -nologo -v q >/dev/null
mkdir -p "$folder"
nohup mono "$exe" "$port" "$folder" > "$folder/server.log" 2>&1 &
echo $! > "$folder/server.pid"
for i in $(seq 1 100); do listening && exit 0; sleep 0.1; done
echo "DingTalk stand-in did not start on port $port" >&2
exit 1
