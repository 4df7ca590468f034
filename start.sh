#!/usr/bin/env bash
# Starts the soft phone as a user runs it: builds what is missing, starts the presence directory
# stand-in (stubs/directory) and points the program at it as its web proxy, puts the IExplore.exe
# stand-in on the PATH, and runs the dialer under Mono.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$root/App/src/App.vbproj" -nologo -v quiet
dotnet build "$root/stubs/directory/DirectoryServer.vbproj" -nologo -v quiet
app="$root/App/src/bin/Debug/net48"
port="${DIRECTORY_STANDIN_PORT:-8089}"
feed="${DIRECTORY_FEED:-$app/directory-feed}"
mkdir -p "$feed"
mono "$root/stubs/directory/bin/Debug/net48/DirectoryServer.exe" "$port" "$feed" > "$app/directory.log" 2>&1 &
directory=$!
trap 'kill $directory 2>/dev/null' EXIT
export http_proxy="http://127.0.0.1:$port/" no_proxy="" PATH="$root/stubs/browser:$PATH" MONO_IOMAP=all
export IEXPLORE_LOG="${IEXPLORE_LOG:-$app/iexplore.log}"
cd "$app"
mono App.exe "$@"
