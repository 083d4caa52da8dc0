# Sourced by stubs/start and tests/run: starts the stand-ins for a run in the folder $machine.
# The Windows machine: registry, SystemRoot, ProgramFiles and Temp under $machine. The browser
# engine: mono-webkit. The download sites: mitmproxy on 127.0.0.1 serving $machine/site, one
# --map-local per host, reached through http_proxy; Mono trusts its CA under $machine/home.
# Xvfb where DISPLAY is not set. stop_stand_ins stops what it started.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
export HOME="$machine/home" MONO_REGISTRY_PATH="$machine/registry" SystemRoot="$machine/Windows" \
  ProgramFiles="$machine/Program Files" Temp="$machine/Temp" MONO_IOMAP=all \
  MONO_BROWSER_ENGINE=webkit MONO_PATH="$root/stubs/mono-webkit/bin/Debug/net48"
maps=()
for host in get.adobe.com ardownload.adobe.com fpdownload.adobe.com; do
  mkdir -p "$machine/site/$host"
  maps+=(--map-local "|//${host//./\\.}/|$machine/site/$host")
done
mkdir -p "$HOME" "$Temp"
port=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
mitmdump -q --listen-host 127.0.0.1 --listen-port "$port" --set confdir="$machine/mitmproxy" \
  --set connection_strategy=lazy --set upstream_cert=false "${maps[@]}" >"$machine/mitmproxy.log" 2>&1 &
stand_ins=($!)
for _ in $(seq 100); do
  (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null && break
  sleep 0.2
done
cert-sync --user "$machine/mitmproxy/mitmproxy-ca-cert.pem" >/dev/null
export http_proxy="http://127.0.0.1:$port"
if [ -z "${DISPLAY:-}" ]; then
  Xvfb -displayfd 3 -screen 0 1024x768x24 3>"$machine/display" >/dev/null 2>&1 &
  stand_ins+=($!)
  until [ -s "$machine/display" ]; do sleep 0.1; done
  export DISPLAY=":$(cat "$machine/display")"
fi

stop_stand_ins() {
  kill "${stand_ins[@]}" 2>/dev/null
  wait "${stand_ins[@]}" 2>/dev/null
}
