#!/usr/bin/env bash
# Starts ZenvoNex under Mono: builds it when needed, puts the stand-ins for the Windows programs it
# opens (stubs/bin: explorer.exe, xdg-open) on PATH, starts the web stand-in (stubs/web) on
# 127.0.0.1:${STANDIN_PORT:-8888} with its CA trusted and points http_proxy/https_proxy at it, and
# uses the user's display, or a new Xvfb one when there is none.
set -eu
root=$(cd "$(dirname "$0")" && pwd)
out=$root/003_ZenvoNex/src/bin/Debug/net48
[ -f "$out/ZenvoNex.exe" ] || dotnet build "$root/003_ZenvoNex/src/ZenvoNex.vbproj" -nologo -v q -clp:ErrorsOnly
port=${STANDIN_PORT:-8888}
if ! (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then
  python3 "$root/stubs/web/standin.py" --port "$port" >>"${TMPDIR:-/tmp}/standin.log" 2>&1 &
fi
sh "$root/stubs/web/trust-ca.sh" >/dev/null
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :${XVFB_DISPLAY:-99} -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:${XVFB_DISPLAY:-99}
  sleep 1
fi
export PATH=$root/stubs/bin:$PATH MONO_IOMAP=all http_proxy=http://127.0.0.1:$port https_proxy=http://127.0.0.1:$port
cd "$out" && exec mono ZenvoNex.exe "$@"
