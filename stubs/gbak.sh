#!/bin/sh
# Stands in for Firebird's Windows gbak.exe that VIPRestoreDBApp runs from DB\gbak.exe beside it:
# runs Debian's gbak with the Windows paths it is given ("\" separators) turned into this system's ("/").
for a; do set -- "$@" "$(printf '%s' "$a" | tr '\\' /)"; shift; done
exec /usr/bin/gbak "$@"
