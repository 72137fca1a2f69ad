#!/usr/bin/env bash
# Builds the example, makes a SQLite database from src/schema.sql and example/esempio.sql, and prints
# declaration ID (first argument, default 1) into OUTPUT (second argument, default ./intra-ID.pdf).
set -euo pipefail
cd "$(dirname "$0")"
ID="${1:-1}"
OUTPUT="$(realpath -m "${2:-intra-$ID.pdf}")"
dotnet build example/Esempio.vbproj -nologo -v q
T="$(mktemp -d)"
cat src/schema.sql example/esempio.sql | sqlite3 "$T/intra.db"
TEMP="$T" MONO_IOMAP=all mono example/bin/Debug/net48/Esempio.exe "$PWD/src/Modelli" "$ID" \
    "Driver=SQLite3;Database=$T/intra.db" "$OUTPUT"
