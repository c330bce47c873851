#!/usr/bin/env bash
# Starts the program on the stand-ins in stubs/: builds it, starts the SQL Server stand-in with the sample ERP
# database (calisma/db, port 1433), writes the registry value that the start-up check reads (the host's part),
# copies the sample settings beside the program when it has none, and opens it on a virtual display when there is none
# (openbox, and trayer as the notification area).
set -euo pipefail
cd "$(dirname "$0")/.."
for p in src/quasaFen.vbproj stubs/SqlServer/SqlSunucu.vbproj stubs/update/obrefenUpdate3.vbproj; do dotnet build "$p" -nologo -v q; done
bin=src/bin/Debug/net48
[ -f $bin/quasaFen.ini ] || cp stubs/quasaFen.ini $bin/
export OKC_KLASOR="${OKC_KLASOR:-$PWD/calisma/okc}" MONO_IOMAP=all
anahtar="/etc/mono/registry/LocalMachine/software/microsoft/net framework setup/ndp/v4/full"
mkdir -p "$anahtar"
[ -f "$anahtar/values.xml" ] || printf '<values>\n<value name="Release"\ntype="int">528040</value>\n</values>\n' > "$anahtar/values.xml"
mono stubs/SqlServer/bin/Debug/net48/SqlSunucu.exe calisma/db 1433 &
sunucu=$!
trap 'kill $sunucu 2>/dev/null' EXIT
until (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; do sleep 0.2; done
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:97
  Xvfb $DISPLAY -screen 0 1280x800x24 >/dev/null 2>&1 &
  sleep 1
  openbox >/dev/null 2>&1 &
  trayer >/dev/null 2>&1 &
fi
mono $bin/belvonixPOS.exe
