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

# The cloud backups that frm_lista_backups lists and restores, for the client 55666777000188 (FinalizarInstalacao
# passes the database name as both CNPJ and name): gzip-compressed backups in the FTP folder's
# Diretorio_de_backup/<name>, the time in the name's last seven characters (HHmm.gz), one with the logical files
# _<name>/_<name>_log (restored at the first try), one with LojaAntiga_Dados/LojaAntiga_Log (restored with the names
# RESTORE FILELISTONLY reads); and their Executa_backup rows in the cloud stand-in, older rows of the client deleted.
cliente=55666777000188
rm -rf "$ftp/Diretorio_de_backup/$cliente"; mkdir -p "$ftp/Diretorio_de_backup/$cliente"
bak ../Diretorio_de_backup/$cliente/copia_${cliente}_20240315_1230 _$cliente _$cliente _${cliente}_log "CREATE TABLE Origem (Copia varchar(20)); INSERT INTO Origem VALUES ('primeira')"
bak ../Diretorio_de_backup/$cliente/LojaAntiga_20240320_0915 LojaAntiga LojaAntiga_Dados LojaAntiga_Log "CREATE TABLE Origem (Copia varchar(20)); INSERT INTO Origem VALUES ('antiga')"
gzip -n "$ftp/Diretorio_de_backup/$cliente"/*
curl -sS --fail --data-binary "DELETE FROM Executa_backup WHERE cnpj_cliente = '$cliente'; INSERT INTO Executa_backup (cnpj_cliente, data_backup, nome_backup, CHAVE_DE_RESTAURACAO, situacao) VALUES ('$cliente', '2024-03-15 12:30:00', 'copia_${cliente}_20240315_1230.gz', '$cliente', 'CONCLUIDO'), ('$cliente', '2024-03-20 09:15:00', 'LojaAntiga_20240320_0915.gz', '$cliente', 'CONCLUIDO')" \
  https://www.backupcloud.example/CLOUD_CNPJ_LISTA/lista.php >/dev/null
