#!/usr/bin/env bash
# Starts the built program against the stand-ins: lays them out in a throwaway folder (layout.sh), serves its
# www/ as the download server on 127.0.0.1, points the program's "downloads" setting there and runs the
# program in that folder under Mono, with that folder's appdata/ as %APPDATA%. The server ends with the program.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8125}
run=$(mktemp -d)
"$stubs/layout.sh" "$run" "$port"
cp -r "$stubs/../src/bin/Debug/net48" "$run/app"
sed -i "s|https://downloads.example/|http://127.0.0.1:$port/|" "$run/app/MiniSlotsModInstaller.exe.config"
python3 -m http.server "$port" --bind 127.0.0.1 --directory "$run/www" > /dev/null 2>&1 &
trap "kill $!" EXIT
cd "$run"
XDG_CONFIG_HOME="$run/appdata" MONO_IOMAP=all mono app/MiniSlotsModInstaller.exe
