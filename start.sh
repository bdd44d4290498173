#!/usr/bin/env bash
# Starts MeteoWatcherIII against its stand-ins: the station on a pty linked as COM<n> in run/
# (readings from run/lecturas.txt, commands logged to run/estacion.log), the SMTP server on
# localhost:2525 (messages in run/correo/) and the update server on 127.0.0.1:80. Without a
# display it runs under Xvfb on :99. The program's own files go to $HOME/MeteoWatcherIII/.
set -e
top=$(cd "$(dirname "$0")" && pwd)
bash "$top/stubs/setup.sh"
run="$top/run"
mkdir -p "$run" "$HOME/MeteoWatcherIII"
[ -f "$run/lecturas.txt" ] || cp "$top/stubs/Station/lecturas.txt" "$run/"
ini="$HOME/MeteoWatcherIII/MeteoWatcherIII.ini"
port=$(sed -n 's/^ComPort=\([0-9]*\).*/\1/p' "$ini" 2>/dev/null | head -n 1)
if [ -z "$port" ]; then
  printf '[ComPort]\nComPort=3\n' >> "$ini"; port=3
elif [ "$port" = 0 ]; then
  sed -i 's/^ComPort=0/ComPort=3/' "$ini"; port=3
fi
cd "$run"
trap 'kill $(jobs -p) 2>/dev/null' EXIT
socat PTY,link=COM$port,raw,echo=0 EXEC:"mono $top/stubs/Station/bin/Debug/net48/Station.exe lecturas.txt estacion.log" &
mono "$top/stubs/Smtp/bin/Debug/net48/Smtp.exe" 2525 "$run/correo" "$top/stubs/Smtp/localhost.pfx" stand-in &
python3 -m http.server 80 --bind 127.0.0.1 --directory "$top/stubs/update" >/dev/null 2>&1 &
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &
  export DISPLAY=:99
fi
sleep 1
LANG=es_ES.UTF-8 MONO_IOMAP=all LD_PRELOAD="$top/stubs/pty/ptyserial.so" mono "$top/src/bin/Debug/net48/MeteoWatcherIII.exe"
