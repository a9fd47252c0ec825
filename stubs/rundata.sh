#!/usr/bin/env bash
# Run data for the stand-ins, made afresh at each start:
#  - the update archive Updates/ARQUIVOS2021.zip in the cloud's files folder: a .gz of each kind
#    INSTALAR.Executa routes, the suite-program stand-in as the main program and UpdateBanco.exe,
#    and one entry whose name climbs out of the folder;
#  - the backups that a new install fetches by FTP, in the FTP folder's GESOR_Updates: @bd_conexoes.bak
#    (Conec_sql with TB_CN and a row), @banco.bak and @banco_remoto.bak (logical files @banco, @banco_log),
#    made by the SQL Server stand-in (stubs/SqlExpress --make-bak).
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
state=${STANDINS_DIR:-/var/lib/update-standins}
files=${CLOUD_FILES_DIR:-$state/cloud-files}
ftp=${FTP_DIR:-$state/ftp}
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

sqlexpress=$here/SqlExpress/bin/Release/net48/SqlExpress.exe
[ -f "$sqlexpress" ] || dotnet build "$here/SqlExpress/SqlExpress.vbproj" -c Release --nologo -v q >/dev/null
bak() { # <file> <database> <logical data> <logical log> <sql>
  echo "$5" > "$state/bak.sql"
  mono "$sqlexpress" --make-bak "$ftp/GESOR_Updates/$1" "$2" "$3" "$4" "$state/bak.sql"
}
mkdir -p "$ftp/GESOR_Updates"
bak @bd_conexoes.bak Conec_sql Conec_sql Conec_sql_log "CREATE TABLE [dbo].[TB_CN]( [ID] [int] NOT NULL, [EMPRESA] [varchar](50) NULL, [CNPJ] [varchar](50) NULL, [SERVIDOR] [varchar](50) NULL, [XML] [varchar](250) NULL )
INSERT INTO TB_CN (ID, EMPRESA, CNPJ, SERVIDOR, XML) VALUES (1, 'Loja Modelo', '11222333000181', 'SERVIDOR', '_loja_modelo')"
bak @banco.bak @banco @banco @banco_log "CREATE TABLE Modelo (Origem varchar(20)); INSERT INTO Modelo VALUES ('local')"
bak @banco_remoto.bak @banco @banco @banco_log "CREATE TABLE Modelo (Origem varchar(20)); INSERT INTO Modelo VALUES ('remoto')"
