#!/usr/bin/env bash
# Readies this machine for MeteoWatcherIII and its stand-ins (run as root): builds the program and
# the stand-ins, the pty library that lets Mono open the station's pseudo-terminal, the SMTP
# stand-in's certificate for localhost (trusted by this machine) and the hosts entry that points
# the update server's name at this machine.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
for p in src/MeteoWatcherIII.vbproj stubs/Station/Station.vbproj stubs/Smtp/Smtp.vbproj; do
  dotnet build "$top/$p" -nologo -v q -clp:ErrorsOnly -clp:NoSummary
done
gcc -shared -fPIC -O2 -o "$top/stubs/pty/ptyserial.so" "$top/stubs/pty/ptyserial.c" -ldl
cert="$top/stubs/Smtp/localhost"
if [ ! -f "$cert.pfx" ]; then
  # A subject of its own: Mono looks a self-signed certificate's issuer up by name.
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/O=MeteoWatcherIII stand-in $(date +%s%N)/CN=localhost" -addext subjectAltName=DNS:localhost \
    -keyout "$cert.key" -out "$cert.crt" 2>/dev/null
  openssl pkcs12 -export -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1 -passout pass:stand-in \
    -inkey "$cert.key" -in "$cert.crt" -out "$cert.pfx"
fi
if ! cmp -s "$cert.crt" /usr/local/share/ca-certificates/mwiii-smtp-stand-in.crt; then
  cp "$cert.crt" /usr/local/share/ca-certificates/mwiii-smtp-stand-in.crt
  update-ca-certificates --fresh >/dev/null 2>&1
fi
grep -q 'www.mwiii-updates.example' /etc/hosts || echo '127.0.0.1 www.mwiii-updates.example' >> /etc/hosts
