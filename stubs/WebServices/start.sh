#!/bin/sh
# Maps the web services' host names to this machine and starts their stand-in on port 80 in the
# background (once); its log is /tmp/webservices.log.
set -e
grep -q "www.lastfm.com" /etc/hosts || echo "127.0.0.1 updates.example hiscores.example www.last.fm www.lastfm.com" >> /etc/hosts
cd "$(dirname "$0")"
dotnet build -v q -nologo WebServices.vbproj > /dev/null
if ! pgrep -f WebServices.exe > /dev/null; then
  nohup mono bin/Debug/net48/WebServices.exe > /tmp/webservices.log 2>&1 &
  sleep 2
fi
