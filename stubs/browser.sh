#!/bin/sh
# Stands in for the web browser that Windows lists under HKLM software\clients\startmenuinternet
# (seed-registry.sh registers this file): records the page it was asked to open, one line per call,
# in $GS_STUB_RUN/browser.log (default: stubs/run/browser.log).
run=${GS_STUB_RUN:-$(dirname "$(readlink -f "$0")")/run}
mkdir -p "$run" && printf '%s\n' "$*" >> "$run/browser.log"
