#!/bin/bash
# Builds what the download centre stand-in serves, in stubs/obj/download-centre/, from the
# project's own build and the sample data beside this script:
#   www/MIBEDEX/DL/MIBEDEX_Version.inf     the version list
#   www/MIBEDEX/DL/MIBEDEX_Update.zip      the update package (Form1.Download.vb's zip password)
#   www/MIBEDEX/Launcher/MIBEDEXLCU.exe    the built launcher updater
#   www/MIBEDEX/Launcher/Launcher.zip      Launcher/MIBEDEX.exe built as 3.10.0.0 (JKP3301.vb's password)
#   media/                                 the same update for ローカルメディアから (M16)
set -e
HERE="$(cd "$(dirname "$0")" && pwd)"
ROOT="$(cd "$HERE/../.." && pwd)"
OUT="$ROOT/stubs/obj/download-centre"
rm -rf "$OUT/www" "$OUT/media" "$OUT/package" "$OUT/launcher"
mkdir -p "$OUT/www/MIBEDEX/DL" "$OUT/www/MIBEDEX/Launcher" "$OUT/media"

dotnet build "$ROOT/001_MIBEDEXLCU/src/MIBEDEXLCU.vbproj" -nologo -v q -o "$OUT/lcu"
dotnet build "$ROOT/002_MIBEDEX/src/MIBEDEX.vbproj" -nologo -v q -p:Version=3.10.0.0 -o "$OUT/newlauncher"
dotnet build "$ROOT/002_MIBEDEX/src/MIBEDEX.vbproj" -nologo -v q >/dev/null   # back to the installed version

# The update package, in the layout that FrmSelectApp reads.
P="$OUT/package"
U="$P/UpdateFiles"
mkdir -p "$U/AppInfo" "$U/Master" "$U/AppIcons" "$U/SystemFile/COM/x86" "$U/SystemFile/COM/x64"
cp "$HERE/MIBEDEX_Update.inf" "$P/"
echo "update 3301" > "$U/AppInfo/UpdateInfo.txt"
echo "master data 3301" > "$U/Master/Master.dat"
python3 -c "import sqlite3,sys; c=sqlite3.connect(sys.argv[1]); c.execute('CREATE TABLE Zip00_CTL (ZipDate TEXT)'); c.execute(\"INSERT INTO Zip00_CTL VALUES ('2024-04-01')\"); c.commit()" "$U/SystemFile/COM/MIBEDEXZip.accdb"
echo "common 3301" > "$U/SystemFile/COM/Common.dat"
for bits in x86 x64; do echo "common $bits 3301" > "$U/SystemFile/COM/$bits/Common.dll"; done
for code in JKR JKK JKB JKZ JKG; do
  mkdir -p "$U/SystemFile/$code/x86" "$U/SystemFile/$code/x64"
  echo "$code settings 3301" > "$U/SystemFile/$code/${code}3300_CTL.accdb"
  echo "$code data 3301" > "$U/SystemFile/$code/${code}3300.dat"
  for bits in x86 x64; do echo "$code application 3301 ($bits)" > "$U/SystemFile/$code/$bits/${code}3300.accde"; done
  cp "$ROOT/002_MIBEDEX/src/Resources/blank.ico" "$U/AppIcons/${code}3300.ico"
done
(cd "$P" && zip -q -r -P "YOUR_ZIP_PASSWORD" "$OUT/www/MIBEDEX/DL/MIBEDEX_Update.zip" MIBEDEX_Update.inf UpdateFiles)
cp "$HERE/MIBEDEX_Version.inf" "$OUT/www/MIBEDEX/DL/"

# The launcher update.
cp "$OUT/lcu/MIBEDEXLCU.exe" "$OUT/www/MIBEDEX/Launcher/"
mkdir -p "$OUT/launcher/Launcher"
cp "$OUT/newlauncher/MIBEDEX.exe" "$OUT/launcher/Launcher/"
(cd "$OUT/launcher" && zip -q -r -P "ZIP_PASSWORD_PLACEHOLDER" "$OUT/www/MIBEDEX/Launcher/Launcher.zip" Launcher)

# The media for ローカルメディアから.
cp "$HERE/MIBEDEX_Update.inf" "$HERE/MIBEDEX_Version.inf" "$OUT/www/MIBEDEX/DL/MIBEDEX_Update.zip" "$OUT/media/"
