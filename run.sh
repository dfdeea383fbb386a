#!/bin/sh
# Builds SK0301, creates its database from db/ when the file is absent, and starts it under Mono.
set -e
cd "$(dirname "$0")"
dotnet build src/SK0301.vbproj -nologo -v q
OUT=src/bin/Debug/net48
if [ ! -f "$OUT/DB/SK0301.db" ]; then
    mkdir -p "$OUT/DB"
    cat db/schema.sql db/seed.sql | sqlite3 "$OUT/DB/SK0301.db"
fi
export FONTCONFIG_FILE="$PWD/fonts.conf"
cd "$OUT"
MONO_IOMAP=all exec mono SK0301.exe
