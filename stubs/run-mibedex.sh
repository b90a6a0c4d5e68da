#!/bin/bash
# Start command for MIBEDEX on this machine. Builds the launcher and the stand-ins, lays out in
# run/ (ignored by git) what a user's machine holds, starts the download centre stand-in and then
# MIBEDEX there with MONO_IOMAP=all. "--fresh" first removes run/, as on a new machine.
#   run/MIBEDEX.exe, setting.ini, settingApps.inf, JKR3001.exe, JMU3003.exe
#   run/System/{x86,x64}/ sample applications and JIKRSYS.sys; run/System/*.ico
#   run/System/Optional/ the converters of the ｵﾌﾟｼｮﾝ menu
#   run/Access/MSACCESS.EXE and msaccess.exe.manifest (the Access stand-in, 64 bits)
set -e
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
RUN="$ROOT/run"
[ "$1" = "--fresh" ] && rm -rf "$RUN"

dotnet build "$ROOT/002_MIBEDEX/src/MIBEDEX.vbproj" -nologo -v q -o "$ROOT/stubs/obj/MIBEDEX"
dotnet build "$ROOT/stubs/ProgramStandIn/ProgramStandIn.vbproj" -nologo -v q -o "$ROOT/stubs/obj/StandIn"

mkdir -p "$RUN"
if [ ! -e "$RUN/MIBEDEX.exe" ]; then
  cp -r "$ROOT/stubs/obj/MIBEDEX/." "$RUN/"
  for exe in JKR3001.exe JMU3003.exe; do cp "$ROOT/stubs/obj/StandIn/ProgramStandIn.exe" "$RUN/$exe"; done
  mkdir -p "$RUN/System/x86" "$RUN/System/x64" "$RUN/System/Optional" "$RUN/Access"
  for code in JKR JKK JKB JKZ; do
    for bits in x86 x64; do echo "$code sample application ($bits)" > "$RUN/System/$bits/${code}3300.accde"; done
    cp "$ROOT/002_MIBEDEX/src/Resources/blank.ico" "$RUN/System/${code}3300.ico"
  done
  for dir in x86 x64 Optional; do echo "workgroup file" > "$RUN/System/$dir/JIKRSYS.sys"; done
  for code in JKR JKK JKB JKZ; do echo "$code converter" > "$RUN/System/Optional/${code}3000WRV.sye"; done
  cp "$ROOT/stubs/obj/StandIn/ProgramStandIn.exe" "$RUN/Access/MSACCESS.EXE"
  cat > "$RUN/Access/msaccess.exe.manifest" <<'XML'
<?xml version="1.0" encoding="UTF-8" standalone="yes"?>
<assembly xmlns="urn:schemas-microsoft-com:asm.v1" manifestVersion="1.0">
    <assemblyIdentity processorArchitecture="amd64" version="16.0.0.0" type="win32" name="Microsoft.Office.Access"/>
</assembly>
XML
fi

"$ROOT/stubs/download-centre/serve.sh"

cd "$RUN"
PATH="$ROOT/stubs/browser:$PATH" XDG_OPEN_LOG="$RUN/opened-urls.txt" MONO_IOMAP=all exec mono "$RUN/MIBEDEX.exe"
