#!/usr/bin/env bash
# Starts SelvaDor as its users start it, with this machine's stand-ins: the web servers stand-in on
# 127.0.0.1 as http_proxy (so the code's own URLs stay as they are), the WebBrowser engine stand-in
# (mono-webkit.dll beside SelvaDor.exe), the browser stand-in as xdg-open's BROWSER,
# MONO_IOMAP=all for the "\" in the code's paths and stubs/fonts.conf, which draws the forms'
# Windows fonts with metric-matching Liberation Sans.
# Run it under a display or `xvfb-run -a`; arguments go to SelvaDor (a script name, for example).
cd "$(dirname "$0")/.."
root=$PWD
port=${SELVADOR_PROXY_PORT:-8480}
(cd stubs/WebServers/bin/Debug/net48 && exec mono WebServers.exe "$port") &
server=$!
trap 'kill $server 2>/dev/null' EXIT
export http_proxy=http://127.0.0.1:$port no_proxy=localhost,127.0.0.1
export MONO_BROWSER_ENGINE=webkit MONO_IOMAP=all FONTCONFIG_FILE=$root/stubs/fonts.conf
# Links and mailto go through Process.Start to xdg-open, which hands them to $BROWSER: the browser stand-in.
export BROWSER="mono $root/stubs/Browser/bin/Debug/net48/Browser.exe"
# Mono 6.8 crashes in Xutf8LookupString on the first key typed when an input method is used.
export MONO_WINFORMS_XIM_STYLE=disabled
cd SelvaDor/src/bin/Debug/net48 && mono SelvaDor.exe "$@"
# After Check for Updates > Download Now, KickStart starts SelvaDor again: the server stays while one runs.
while pgrep -f "$PWD.(SelvaDor|KickStart)\.exe" >/dev/null; do sleep 2; done
