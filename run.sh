#!/bin/sh
# Builds SK0301, creates its database from db/ when the file the settings name is absent, and starts
# it under Mono.
set -e
cd "$(dirname "$0")"
dotnet build src/SK0301.vbproj -nologo -v q
OUT=src/bin/Debug/net48
DB=$(sed -n 's:.*<XmlDB>\(.*\)</XmlDB>.*:\1:p' "$OUT/INI/SK0301.xml" | tr '\\' '/')
case "$DB" in /*) ;; *) DB="$OUT/$DB" ;; esac
if [ ! -f "$DB" ]; then
    mkdir -p "$(dirname "$DB")"
    cat db/schema.sql db/seed.sql | sqlite3 "$DB"
fi
export FONTCONFIG_FILE="$PWD/fonts.conf"
cd "$OUT"
MONO_IOMAP=all exec mono SK0301.exe
