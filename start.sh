#!/usr/bin/env bash
# Baut Starter (falls nötig) und startet das Programm unter Mono.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/Starter.vbproj -nologo -v q
# Mono-Registry: den Run-Schlüssel anlegen, den Windows immer hat (GAPS §1).
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
export PATH="$PWD/stubs/bin:$PATH" MONO_IOMAP=all
exec mono src/bin/Debug/net48/Starter.exe "$@"
