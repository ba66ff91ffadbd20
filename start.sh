#!/usr/bin/env bash
# Baut Starter (falls nötig) und startet das Programm unter Mono.
set -euo pipefail
cd "$(dirname "$0")"
# Der Proxy (http_proxy, etwa der Update-Server-Stand-in) gilt dem Programm, nicht dem Build und seinen NuGet-Paketen.
env -u http_proxy -u https_proxy -u HTTP_PROXY -u HTTPS_PROXY dotnet build src/Starter.vbproj -nologo -v q
# Mono-Registry: den Run-Schlüssel anlegen, und den Desktop-Ordner: beide hat Windows immer.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run" "$HOME/Desktop"
export PATH="$PWD/stubs/bin:$PATH"
exec mono src/bin/Debug/net48/Starter.exe "$@"
