#!/bin/bash
# Stands in for what the Windows registry always holds and the program reads: writes it into Mono's
# registry (HKLM under ${MONO_REGISTRY_PATH:-/etc/mono/registry}, HKCU under ~/.mono/registry; Mono
# keeps each key as a lower-case folder, its values in values.xml).
# - HKLM software\clients\startmenuinternet\gsbrowser: one browser, whose shell\open\command is
#   stubs/browser.sh (the program lower-cases that path, so a path with capitals is linked from /tmp).
# - HKCU Software\Microsoft\Windows\CurrentVersion\Internet Settings: the key, without ProxyServer.
set -e
browser=$(cd "$(dirname "$0")" && pwd)/browser.sh
case $browser in *[[:upper:]]*) ln -sf "$browser" /tmp/gs-stub-browser.sh; browser=/tmp/gs-stub-browser.sh ;; esac
value() { # folder, default value
  mkdir -p "$1"
  printf '<values>\n<value name=""\ntype="string">%s</value>\n</values>\n' "$2" > "$1/values.xml"
}
entry=${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/clients/startmenuinternet/gsbrowser
value "$entry" "GS Stand-in Browser"
value "$entry/shell/open/command" "&quot;$browser&quot;"
inet="$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/internet settings"
mkdir -p "$inet" && rm -f "$inet/values.xml"
