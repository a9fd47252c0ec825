-- Seed data for the cloud stand-in: the tables and columns that src/ reads and writes.
CREATE TABLE IF NOT EXISTS Seguranca_ftp (ServerName TEXT, Username TEXT, Password TEXT, FtpPort INTEGER);
CREATE TABLE IF NOT EXISTS Conexoes_clientes_tb_Conect (Nome_banco_de_dados TEXT, ID INTEGER, EMPRESA TEXT, CNPJ TEXT, SERVIDOR TEXT, XML TEXT);
CREATE TABLE IF NOT EXISTS Executa_backup (ID INTEGER PRIMARY KEY AUTOINCREMENT, cnpj_cliente TEXT, data_backup TEXT, nome_backup TEXT, CHAVE_DE_RESTAURACAO TEXT, situacao TEXT);
CREATE TABLE IF NOT EXISTS Acesso_autorizado_a_vpn (id INTEGER PRIMARY KEY AUTOINCREMENT, cnpj_cliente TEXT, Nome_Rede_vpn TEXT);
CREATE TABLE IF NOT EXISTS Acesso_computadores_autorizado_a_vpn (index_rede_vpn INTEGER, mac_adress_pc TEXT, Nome_computador TEXT, Situacao TEXT);
INSERT INTO Seguranca_ftp (ServerName, Username, Password, FtpPort) VALUES ('localhost', 'FTP_USERNAME', 'FTP_PASSWORD', 21);
