#!/usr/bin/env bash
# Stand-in installation of the Helpdesk client for the starter: lays StarterClient.exe out as
# <HelpdeskBasePath>/java/bin/javaw.exe with a java/release file, and Helpdesk.jar with app/version.txt.
# HelpdeskBasePath is <AppData>/Obdalor/Helpdesk; under Mono AppData is $XDG_CONFIG_HOME (else ~/.config).
# Usage: install.sh [JRE_VERSION [HELPDESK_VERSION]]   (build StarterClient.csproj first)
set -eu
here="$(cd "$(dirname "$0")" && pwd)"
base="${XDG_CONFIG_HOME:-$HOME/.config}/Obdalor/Helpdesk"
mkdir -p "$base/java/bin" "$base/app"
cp "$here/bin/StarterClient/StarterClient.exe" "$base/java/bin/javaw.exe"
printf 'JAVA_RUNTIME_VERSION="%s"\n' "${1:-22.0.2+9}" > "$base/java/release"
cp "$here/Helpdesk.jar" "$base/app/Helpdesk.jar"
echo "${2:-2.1.1}" > "$base/app/version.txt"
echo "client stand-in installed in $base"
