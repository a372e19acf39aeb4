#!/usr/bin/env bash
# Starts the menu as a user would, against the stand-in servers (stubs/servers.sh), in the program folder run/:
# MENU.txt lists all six programs; OLFVersion.cfg is older than the version registered for DradariaOLF, so
# DradariaOLFnet.exe is downloaded from the update server; the others are current, their programs in place.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
bash "$top/stubs/servers.sh"
dotnet build "$top/src" -nologo -v q -o "$top/run" >/dev/null
cd "$top/run"
sed -i 's/"sql.menyserver.example,1433"/"127.0.0.1,5432"/; s/"ftp.menyserver.example"/"127.0.0.1:2121"/' PelbeDor.exe.config
printf '%s\n' OLF RED LON REC RRE MED > MENU.txt
echo 'OLFversion=20170101' > OLFVersion.cfg
echo 'REDversion=20171204' > REDVersion.cfg
echo 'LONversion=20180102' > LONVersion.cfg
echo 'RECEPTversion=20171120' > RECEPTVersion.cfg
echo 'VRECEPTRESEARCHversion=20180105' > VRECEPTRESEARCHVersion.cfg
echo 'MEDversion=20170921' > MEDVersion.cfg
for name in DradariaREDnet DradariaLONnet DradariaRECEPTnet VReceptResearch VMedlemsreg; do
  cp "$top/stubs/ftp/downloads/$name.exe" .
done
rm -f DradariaOLFnet.exe
MONO_IOMAP=all exec mono PelbeDor.exe
