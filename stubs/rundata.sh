#!/usr/bin/env bash
# Run data for the stand-ins, made afresh at each start:
#  - the update archive Updates/ARQUIVOS2021.zip in the cloud's files folder: a .gz of each kind
#    INSTALAR.Executa routes, the suite-program stand-in as the main program and UpdateBanco.exe,
#    and one entry whose name climbs out of the folder.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
state=${STANDINS_DIR:-/var/lib/update-standins}
files=${CLOUD_FILES_DIR:-$state/cloud-files}
suite=$here/SuitePrograma/bin/Release/net48/SuitePrograma.exe
[ -f "$suite" ] || dotnet build "$here/SuitePrograma/SuitePrograma.vbproj" -c Release --nologo -v q >/dev/null

mkdir -p "$files/Updates"
/usr/bin/python3 - "$files/Updates/ARQUIVOS2021.zip" "$suite" <<'PY'
import gzip, sys, zipfile
zip_path, suite = sys.argv[1], open(sys.argv[2], 'rb').read()
entries = {
    'Biblioteca.dll': b'biblioteca', 'MetroFramework.dll': b'ignorada',
    'Allerel_SistemasGESTOR.exe': suite, 'UpdateBanco.exe': suite, 'Update.exe': b'atualizador',
    'Modelo.xml': b'<modelo/>', 'Update.xml': b'<versao>2</versao>',
    'Allerel_SistemasGESTOR.exe.config': b'<configuration/>', 'Update.exe.config': b'<configuration/>',
    'Logo.jpg': b'jpg', 'Foto.jpeg': b'jpeg', 'Icone.png': b'png', 'Vendas.rpt': b'rpt',
    'Cupom.frx': b'frx', 'Manual.pdf': b'pdf', '../Fora.dll': b'fora',
}
with zipfile.ZipFile(zip_path, 'w') as z:
    for name, data in entries.items():
        z.writestr(name + '.gz', gzip.compress(data))
PY
