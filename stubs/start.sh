#!/usr/bin/env bash
# Starts the stand-in web services (stubs/StandInServer) and then the program from its build folder,
# with config_file.xml listing the stand-in and caja.sys naming the seeded register (01).
# The stand-in's tables live in $STANDIN_DATA (kept between runs); "start.sh --fresh" starts them,
# config_file.xml and caja.sys again from the seed.
set -euo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"
app="$root/src/bin/Debug/net48"
srv="$root/stubs/StandInServer/bin/Debug/net48"
export STANDIN_DATA="${STANDIN_DATA:-$root/stubs/StandInServer/bin/datos}"
export MONO_IOMAP=all
export EVSAZA_INSTAPAGO_URL="${EVSAZA_INSTAPAGO_URL:-http://localhost:5000/instapago}"

if [ "${1:-}" = "--fresh" ]; then rm -rf "$STANDIN_DATA" "$app/config_file.xml" "$app/caja.sys"; fi
if [ ! -f "$app/EVSAZA.exe" ] || [ -n "$(find "$root/src" -name '*.vb' -newer "$app/EVSAZA.exe" -print -quit)" ]; then
  dotnet build "$root/src/EVSAZA.vbproj" -v q -nologo
fi
# The splash's stand-in (stubs/Splash), beside the program, which starts it as its splash.exe.
if [ ! -f "$app/splash.exe" ] || [ "$root/stubs/Splash/Splash.vb" -nt "$app/splash.exe" ]; then
  dotnet build "$root/stubs/Splash/Splash.vbproj" -v q -nologo -o "$app"
fi
if [ ! -f "$srv/StandInServer.exe" ] || [ -n "$(find "$root/stubs/StandInServer" -maxdepth 1 -newer "$srv/StandInServer.exe" -print -quit)" ]; then
  dotnet build "$root/stubs/StandInServer/StandInServer.vbproj" -v q -nologo
fi

# The stand-in, unless one already serves; it stops with the program.
if ! (exec 3<>/dev/tcp/127.0.0.1/1623) 2>/dev/null; then
  mkdir -p "$STANDIN_DATA"
  mono "$srv/StandInServer.exe" "$app/EVSAZA.exe" >"$STANDIN_DATA/servidor.log" 2>&1 &
  pid=$!
  trap 'kill $pid 2>/dev/null' EXIT
  for _ in $(seq 60); do (exec 3<>/dev/tcp/127.0.0.1/1623) 2>/dev/null && break; sleep 0.5; done
fi

# The payment gateways (stubs/Pasarelas, port 5000) and the printers' helpers (stubs/ImpresorasLocales,
# ports 7035, 7037, 7038), unless they serve already; they stop with the program too.
for stub in Pasarelas:5000 ImpresorasLocales:7035; do
  name="${stub%%:*}"; exe="$root/stubs/$name/bin/Debug/net48/$name.exe"
  [ -f "$exe" ] || dotnet build "$root/stubs/$name/$name.vbproj" -v q -nologo
  if ! (exec 3<>/dev/tcp/127.0.0.1/"${stub##*:}") 2>/dev/null; then
    mkdir -p "$STANDIN_DATA"
    mono "$exe" >"$STANDIN_DATA/$name.log" 2>&1 &
    pids="${pids:-} $!"
    trap 'kill ${pid:-} $pids 2>/dev/null' EXIT
  fi
done

cd "$app"
[ -f config_file.xml ] || cat >config_file.xml <<'EOF'
<?xml version="1.0" standalone="yes"?>
<NewDataSet>
  <Servidores>
    <Servidor>CENTRAL</Servidor>
    <URL>http://localhost:1623/FRONTWS.asmx</URL>
  </Servidores>
  <Servidores>
    <Servidor>LOCAL</Servidor>
    <URL>http://localhost:7036/FRONTWS.Asmx</URL>
  </Servidores>
</NewDataSet>
EOF
[ -f caja.sys ] || printf '01\r\n' >caja.sys

# The program reads and writes amounts in the store's locale (es-VE: "0,00").
export LANG="${POS_LANG:-es_VE.UTF-8}"
if [ -n "${DISPLAY:-}" ]; then mono EVSAZA.exe; else xvfb-run -a mono EVSAZA.exe; fi
