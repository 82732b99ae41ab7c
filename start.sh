#!/usr/bin/env bash
# Starts the program under Mono with what Windows would give it: the HKLM value
# "Common Start Menu" in a registry folder of its own, pointing at an All Users Start Menu
# under a folder named "C:" (the stand-in drive). Build first (see README.md).
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
exe="$here/src/bin/Debug/net48/AllFoldersandFilesTree.exe"
data="${START_DATA:-$HOME/.allfoldersandfilestree}"
menu="$data/C:/Documents and Settings/All Users/Start Menu"
[ -d "$menu" ] || mkdir -p "$menu/Programs"
export MONO_REGISTRY_PATH="$data/registry" MONO_IOMAP=all
key="$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/windows/currentversion/explorer/shell folders"
mkdir -p "$key"
value=$(printf '%s' "$menu" | sed 's/&/\&amp;/g; s/</\&lt;/g; s/>/\&gt;/g')
printf '<values>\n<value name="Common Start Menu" type="string">%s</value>\n</values>\n' "$value" > "$key/values.xml"
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe" "$@"
fi
exec mono "$exe" "$@"
