#!/usr/bin/env bash
# Builds the program into run/ (its working folder) with the updater stand-in beside it, starts the
# local mail servers and the auction stand-in, and starts the program under Mono. The program
# restarts itself through GekiUpdate.exe, so the script ends (and stops the stand-in and, without a
# display, its own X server) only when the last dallanor.exe started from here has ended.
set -e
[ -n "${DISPLAY:-}" ] || exec xvfb-run -a bash "$0" "$@"
cd "$(dirname "$0")"
dotnet build src/dallanor.vbproj -nologo -v q -o run
dotnet build stubs/GekiUpdate/GekiUpdate.vbproj -nologo -v q -o run
dotnet build stubs/AuctionServer/AuctionServer.vbproj -nologo -v q -o run/AuctionServer
[ "$(id -u)" = 0 ] && bash stubs/mail/setup.sh >/dev/null
rm -f run/auctionserver.txt
mono run/AuctionServer/AuctionServer.exe 0 stubs/AuctionServer/sample-auctions.txt > run/auctionserver.txt &
trap 'kill $! 2>/dev/null' EXIT
until [ -s run/auctionserver.txt ]; do sleep 0.2; done
export DALLANOR_YAHOO_PROXY="http://$(head -1 run/auctionserver.txt | cut -d' ' -f2)"
export http_proxy="$DALLANOR_YAHOO_PROXY" TKMP_MAIL_SERVER=127.0.0.1 DALLANOR_NTP_SERVER=127.0.0.1 MONO_IOMAP=all
cd run
mono dallanor.exe "$@" || true   # a restart ends it by End, which Mono may end with an error
while pgrep -g 0 -f 'dallanor\.exe|GekiUpdate\.exe' >/dev/null; do sleep 1; done
