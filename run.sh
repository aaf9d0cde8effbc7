#!/usr/bin/env bash
# Builds the site and serves it on http://127.0.0.1:8080 until stopped (Ctrl+C).
set -eu
cd "$(dirname "$0")"
dotnet build src/App.vbproj
exec ./serve.sh "$PWD" 8080
