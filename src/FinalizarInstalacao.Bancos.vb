' Sets up the local SQL Express databases an installation needs: the main database (the typed name
' with an underscore prefix) restored from a backup, a connections database Conec_sql restored or
' created with its TB_CN table, and a Cloud_platform database whose api table is filled from the
' grid rows. Factory methods build unopened SqlConnection objects: for master and the helper
' databases with Windows authentication, or for a named database with the sa login. Each caller
' opens and closes its own connection. Existence is tested by trying to open a connection and
' treating any exception as absence, and the click handlers run that test before restoring or
' creating. The instance folder in file paths comes from whichever version button has a background
' image, or is fixed in the statement.
Imports System.Data.SqlClient
Imports System.Net
Partial Public Class FinalizarInstalacao
    Inherits System.Windows.Forms.Form

    Private Sub MetroButton5_Click(sender As Object, e As EventArgs)

        'carregar o nome do pc 

        Dim nomePC As String = Dns.GetHostName()
        ' The server field is filled with this machine's host name from Dns.GetHostName before the
        ' checks below run, so those checks look at that value.
        ip_ou_nome_servidor.Text = nomePC

        If ip_ou_nome_servidor.Text = "" Then
            MsgBox("Informe o ip do SERVIDOR ou o nome do TERMINAL")
            Return
        End If

        If tx_cnpj_do_cliente.Text = "" Then
            MsgBox("Informe o cnpj da empresa")
            Return
        End If
        If ip_ou_nome_servidor.Text = "" Then
            MsgBox("Informe o ip do SERVIDOR ou o nome do TERMINAL")
            Return
        End If
        ' Once the fields pass, the labels that create the main and connections databases and the
        ' finish button are hidden.
        Label6.Visible = False
        Label7.Visible = False

        btn_concluir_instalacao.Visible = False
        btn_concluir_instalacao.Visible = False
    End Sub


    Private Sub MetroButton2_Click(sender As Object, e As EventArgs)

        ' The shortcut is created first, then pending window messages are pumped so the UI can
        ' repaint before the modal message box appears.
        criar_atalho_erp()


        'fechar aplicação
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        MsgBox("Parabens. Instação concluida com sucesso!")


        ' The installed program is launched from its fixed install path and the form is then
        ' disposed; Process.Start throws if the executable is missing, and nothing here catches
        ' that.
        System.Diagnostics.Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR.exe")

        Dispose()
    End Sub

    Private Sub MetroButton6_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub PictureBox9_Click(sender As Object, e As EventArgs)
        Close()


    End Sub

    Private Sub ip_ou_nome_servidor_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ip_ou_nome_servidor_Leave(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' Nothing is opened here, so server and login errors surface at the caller's Open.
    ''' </summary>
    Public Function GetConnection_sa(ByVal banco_de_dados As String) As SqlClient.SqlConnection
        Try
            Dim connectionstring As String
            ' The database name is concatenated straight into the connection string, and building
            ' a SqlConnection does not contact the server. If construction throws, for example on
            ' a malformed string, the message box is shown and the function falls through and
            ' returns Nothing.
            connectionstring = "Server=.\SQLEXPRESS;Database=" & banco_de_dados & ";User Id=SA;Password=<sa-password>;"
            Dim connection As New SqlConnection(connectionstring)
            Return connection
        Catch ex As Exception
            MsgBox("Erro de conexão com Servidor" & vbCrLf & "Erro: " & ex.Message)
        End Try
    End Function
    Private Sub Label2_Click(sender As Object, e As EventArgs)

    End Sub
    Public Sub criar_database_modo_padrao()

        Dim versao_sql As String = ""
        ' The checks run in the order 2022, 2014, 2019, and each later match overwrites
        ' versao_sql. With both 2022 and 2019 marked the result is 2019, and with none marked it
        ' stays empty.
        If btn_marcar_sqlserver_2022.BackgroundImage IsNot Nothing Then
            versao_sql = "2022"
        End If
        If btn_marcar_sqlserver_2014.BackgroundImage IsNot Nothing Then
            versao_sql = "2014"
        End If
        If btn_marcar_sqlserver_2019.BackgroundImage IsNot Nothing Then
            versao_sql = "2019"
        End If

        ' Every main database gets an underscore prefix: entering Loja yields _Loja, the same name
        ' that Testar_conexa_banco_de_dados and Label6_Click check for.
        Dim Banco As String = "_" & txt_nome_do_banco_de_dados.Text
        Dim Connection As SqlConnection = GetConnection_master()

        Dim t_SQL As String = ""
        Try
            Dim versao As String = "" ' ex MSSQL16.SQLEXPRESS
            Dim bd As String = Banco 'ex nome do bd
            Dim bd_data As String = ""
            Dim bd_log As String = ""

            ' Each case maps the marked release to its SQL Express instance folder and sets the
            ' data and log base names. An empty versao_sql matches no case, which leaves versao
            ' empty and builds the DATA path with an empty instance segment.
            Select Case versao_sql

                Case "2022" ' Microsoft SQL Server 2022 (16.x) Configuration Server ok
                    versao = "MSSQL16.SQLEXPRESS"
                    bd_data = String.Format("{0}", bd)
                    bd_log = String.Format("{0}_log", bd)

                Case "2019" 'Microsoft SQL Server 2019 (15.x) Configuration Server ok
                    versao = "MSSQL15.SQLEXPRESS"
                    bd_data = String.Format("{0}", bd)
                    bd_log = String.Format("{0}_log", bd)
                Case "2014" 'Microsoft SQL Server 2014 (12.x) Configuration Server ok
                    versao = "MSSQL12.SQLEXPRESS"
                    bd_data = String.Format("{0}", bd)
                    bd_log = String.Format("{0}_log", bd)
            End Select

            Dim Path_banco = String.Format("C:\Program Files\Microsoft SQL Server\{0}\MSSQL\DATA\{1}.mdf", versao, bd)

            Dim Path_banco_log = String.Format("C:\Program Files\Microsoft SQL Server\{0}\MSSQL\DATA\{1}_log.ldf", versao, bd)

            ' The backup's logical files @banco and @banco_log are moved into the chosen
            ' instance's DATA folder; for input Loja under 2022 they become
            ' MSSQL16.SQLEXPRESS\MSSQL\DATA\_Loja.mdf and _Loja_log.ldf. The name has ] doubled
            ' for the bracketed identifier, and the file names have ' doubled for the string
            ' literals. REPLACE overwrites an existing database of the same name.
            t_SQL = String.Format("USE [master]
RESTORE DATABASE [{0}] FROM  DISK = N'C:\Allerel_Sistemas\Allerel_SistemasGESTOR\@banco.bak' WITH  FILE = 1,  MOVE N'@banco' TO N'C:\Program Files\Microsoft SQL Server\{1}\MSSQL\DATA\{2}.mdf',  MOVE N'@banco_log' TO N'C:\Program Files\Microsoft SQL Server\{3}\MSSQL\DATA\{4}.ldf',  KEEP_REPLICATION,  NOUNLOAD,  REPLACE,  STATS = 5", bd.Replace("]", "]]"), versao, bd_data.Replace("'", "''"), versao, bd_log.Replace("'", "''"))

            ' Using disposes only the command. The connection is closed in Finally, which covers
            ' success as well as a failed Open or restore.
            Using comando As New SqlClient.SqlCommand(t_SQL, Connection)
                Connection.Open()
                comando.ExecuteNonQuery()
            End Using
            Dim mencagem As New AlertDialog("SUCESSO!" & vbCrLf &
                "Banco de dados Implantado com Sucesso!" & vbCrLf & vbCrLf)
            mencagem.ShowMessageBox_sucesso()
        Catch ex As Exception
            ' Any failure, such as a missing backup file or an unreachable instance, is shown in a
            ' dialog and not rethrown, so this Sub gives its caller no signal of failure.
            Dim mencagem As New ErrorDialog("Erro: Erro ao gravar conexão do banco de dados " & ex.Message)
            mencagem.ShowMessageBox()
        Finally
            If Connection.State = ConnectionState.Open Then
                Connection.Close()
            End If

        End Try


    End Sub

    ''' <summary>
    ''' Restores Conec_sql from a fixed backup file without MOVE, so SQL Server places its files at
    ''' the locations recorded in the backup. On success it returns True. On failure it shows the
    ''' error dialog, and the untyped function returns Nothing, which a caller comparing to True
    ''' treats as false.
    ''' </summary>
    Public Function criar_database_db_conexoes()

        Dim Connection As SqlConnection = GetConnection_master()

        'ACRESCENTANDO COM RESAUNRACE 08/02/2021
        Dim t_SQL As String = ""


        Try

            t_SQL = "RESTORE DATABASE [Conec_sql] FROM  DISK = N'C:\Allerel_Sistemas\Allerel_SistemasGESTOR\@bd_conexoes.bak' WITH  FILE = 1,  KEEP_REPLICATION,  NOUNLOAD,  REPLACE,  STATS = 5
"


            Using comando As New SqlClient.SqlCommand(t_SQL, Connection)
                Connection.Open()
                comando.ExecuteNonQuery()
            End Using
            Dim mencagem As New AlertDialog("SUCESSO!" & vbCrLf &
                "Banco de dados Implantado com Sucesso!" & vbCrLf & vbCrLf)
            mencagem.ShowMessageBox_sucesso()
            Return True
        Catch ex As Exception
            Dim mencagem As New ErrorDialog("Erro: Erro ao gravar conexão do banco de dados " & ex.Message)
            mencagem.ShowMessageBox()
        Finally
            If Connection.State = ConnectionState.Open Then
                Connection.Close()
            End If

        End Try
    End Function
    ''' <summary>
    ''' A successful Open of _name through the sa login counts as proof that the database exists.
    ''' Any exception, whether from a missing database, wrong credentials or a stopped service,
    ''' falls through to the implicit False return.
    ''' </summary>
    Private Function Testar_conexa_banco_de_dados() As Boolean
        Try
            Dim Banco As String = "_" & txt_nome_do_banco_de_dados.Text
            Dim serv = ".\SqlExpress"
            Using conexao = GetConnection_sqlserver(serv, Banco)
                conexao.Open()
            End Using
            Return True
        Catch ex As Exception

        End Try
    End Function
    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        Dim Banco As String = "_" & txt_nome_do_banco_de_dados.Text

        ' An existing database is never overwritten from here: the user is warned, and
        ' finalizar_e_criar_bd runs only when the connection test fails.
        If Testar_conexa_banco_de_dados() = True Then

            Dim mencagem As New AlertDialog("O Banco de dados { " & Banco & " } já existe!")
            mencagem.ShowMessageBox_alerta()
            Return
        End If


        finalizar_e_criar_bd()

    End Sub
    ''' <summary>
    ''' Restores _name in place from Restori.bak in the 2019 instance folder. It returns False only
    ''' if that restore batch fails; errors in the later rename batch are ignored and True is
    ''' returned.
    ''' </summary>
    Public Function Restaurar_banco_de_dados_modo_replacy(banco_de_dados As String, Versao_tipo_windows32bits As String, Versao_sqlserver2014 As Boolean,
                                                 Versao_sqlserver2019 As Boolean
                                                  ) As Boolean

        Dim nome_do_banco = banco_de_dados
        Dim Banco As String = "_" & nome_do_banco
        'ACRESCENTANDO COM RESAUNRACE 08/02/2021
        Dim t_SQL As String = ""


        ' SINGLE_USER WITH ROLLBACK IMMEDIATE disconnects other sessions and rolls back their
        ' work, so RESTORE with REPLACE gets exclusive access; MULTI_USER reopens the database
        ' afterwards. With no MOVE clause, the files return to the paths stored in the backup.
        t_SQL = "USE [master]
ALTER DATABASE [" & Banco & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE
RESTORE DATABASE [" & Banco & "] FROM  DISK = N'C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\Restori.bak' WITH  FILE = 1,  KEEP_REPLICATION,  NOUNLOAD,  REPLACE,  STATS = 5
ALTER DATABASE [" & Banco & "] SET MULTI_USER"


        Dim Connection As SqlConnection = GetConnection_master()
        Try


            Dim comando As New SqlCommand(t_SQL, Connection)
            Connection.Open()
            comando.ExecuteNonQuery()
            Connection.Close()
        Catch ex As Exception
            MsgBox("Erro ao tentar criar o banco de dados. Erro: " & ex.Message)
            Return False
        Finally
            ' Finally runs even after the Return in Catch, so the connection is closed on every
            ' path; closing an already closed SqlConnection does not throw.
            Connection.Close()
        End Try
        Try
            ' The second batch repeats the single-user switch, renames _name to the same name and
            ' returns to multi-user. It runs on its own connection, and any error in it is
            ' swallowed before the success message.
            Dim sql_fina As String = "USE master;  

            ALTER DATABASE _" & nome_do_banco & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE

            ALTER DATABASE _" & nome_do_banco & " MODIFY NAME = _" & nome_do_banco & " ;

            ALTER DATABASE _" & nome_do_banco & " SET MULTI_USER

            "
            Dim Connection2 As SqlConnection = GetConnection_master()
            Dim comando2 As New SqlCommand(sql_fina, Connection2)
            Connection2.Open()
            comando2.ExecuteNonQuery()
            Connection2.Close()
        Catch ex As Exception

        End Try

        MsgBox("Banco de dados criado com sucesso!")
        Return True


    End Function
    ''' <summary>
    ''' Restores Restori.bak as _name with MOVE clauses, which need the backup's logical file names
    ''' to be exactly _name and _name_log. For input Loja the files become _Loja.mdf and
    ''' _Loja_log.ldf in the 2019 instance folder. A mismatch makes RESTORE fail, and the method
    ''' then returns False with a hint to use the advanced mode.
    ''' </summary>
    Public Function Restaurar_com_witmov(txt_nome_do_banco_de_dados As String)

        Dim Connection As SqlConnection = GetConnection_master()
        Try
            Dim Banco As String = "_" & txt_nome_do_banco_de_dados


            'ACRESCENTANDO COM RESAUNRACE 08/02/2021
            Dim t_SQL As String = "RESTORE DATABASE [" & Banco & "] FROM  DISK = N'C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\Restori.bak' WITH  FILE = 1,  MOVE N'" & Banco & "' TO N'C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\" & Banco &
         ".mdf',  MOVE N'" & Banco & "_log' TO N'C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\" & Banco & "_log.ldf',  KEEP_REPLICATION,  NOUNLOAD,  REPLACE,  STATS = 5"

            Dim comando As New SqlCommand(t_SQL, Connection)
            Connection.Open()
            comando.ExecuteNonQuery()




        Catch ex As Exception
            MsgBox("Erro ao tentar criar banco de dados. Tente o modo avançado " & ex.Message)
            Return False
        Finally
            ' As in the in-place restore, this Finally also closes the connection after the Return
            ' in Catch.
            Connection.Close()
        End Try
        Try
            ' This is the same single-user, rename and multi-user sequence that follows the
            ' in-place restore, and its errors are likewise ignored.
            Dim sql_fina As String = "USE master;  
            ALTER DATABASE _" & txt_nome_do_banco_de_dados & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE
            ALTER DATABASE _" & txt_nome_do_banco_de_dados & " MODIFY NAME = _" & txt_nome_do_banco_de_dados & " ;
            ALTER DATABASE _" & txt_nome_do_banco_de_dados & " SET MULTI_USER"

            Dim Connection2 As SqlConnection = GetConnection_master()
            Dim comando2 As New SqlCommand(sql_fina, Connection2)
            Connection2.Open()
            comando2.ExecuteNonQuery()
            Connection2.Close()
        Catch ex As Exception

        End Try


        MsgBox("Banco de dados criado com sucesso!")
        Return True
    End Function
    ''' <summary>
    ''' Returns an unopened connection to nome_do_bd on the local SQLEXPRESS instance using the sa
    ''' login. Callers own it and must open and dispose it, as Testar_conexa_banco_de_dados does
    ''' with Using.
    ''' </summary>
    Public Function GetConnection_sqlserver(ByVal Nome_do_servidor As String, nome_do_bd As String) As SqlClient.SqlConnection
        Try
            Dim connectionstring As String = "Server=.\SQLEXPRESS;Database=" & nome_do_bd & ";User Id=sa;Password=<sa-password>"
            Dim connection As New SqlConnection(connectionstring)

            Return connection
        Catch ex As Exception
            MsgBox("Erro de conexão com Servidor" & vbCrLf & "Erro: " & ex.Message)
        End Try
    End Function

    'Testar conexao
    Public Function Se_banco_existe(Servidor_sql_server As String, Data_base As String) As SqlClient.SqlConnection
        Try
            ' The host comes from Servidor_sql_server and is joined to the SQLEXPRESS instance
            ' name; for example, SRV01 gives Server=SRV01\SQLEXPRESS. The connection is returned
            ' unopened, so existence is only tested when the caller opens it.
            Dim connectionstring As String = "Server=" & Servidor_sql_server & "\SQLEXPRESS;Database=" & Data_base & ";User Id=sa;Password=<sa-password>"
            Dim connection As New SqlConnection(connectionstring)
            Return connection
        Catch ex As Exception
            MsgBox("Erro de conexão com Servidor" & vbCrLf & "Erro: " & ex.Message)
        End Try
    End Function

    Public Function GetConnection_master() As SqlClient.SqlConnection
        Try

            ' Connects to master with Windows authentication, so the restore, CREATE and DROP
            ' DATABASE statements run with the rights of the logged-on Windows user, not the sa
            ' login. Each caller opens and closes the returned connection.
            Dim connectionstring = "Data Source=.\SqlExpress;;Initial Catalog=master;Integrated Security=True;Pooling=True"

            Dim connection As New SqlConnection(connectionstring)
            Return connection
        Catch ex As Exception
            MsgBox("Erro de conexão com Servidor" & vbCrLf & "Erro: " & ex.Message)
        End Try
    End Function

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click

        criar_banco_de_Conexoes_clique()

    End Sub
    ''' <summary>
    ''' Como Label6_Click: se Conec_sql já responde, só avisa; senão cria o banco de conexões, pela
    ''' instância 2022 quando ela está marcada, ou restaurando @bd_conexoes.bak.
    ''' </summary>
    Private Sub criar_banco_de_Conexoes_clique()
        If Testar_conexa_conecct() = True Then
            Dim mencagem As New AlertDialog("O Banco de dados { Conec_sql } já existe!")
            mencagem.ShowMessageBox_alerta()
            Return
        End If
        If btn_marcar_sqlserver_2022.BackgroundImage IsNot Nothing Then
            Criar_banco_conect_2022()
        Else
            criar_database_db_conexoes()
        End If
    End Sub
    ''' <summary>
    ''' Creates Conec_sql with files in the 2022 instance folder, then creates its TB_CN table. The
    ''' master connection is opened before any Try, so an unreachable instance throws to the caller.
    ''' A failed CREATE DATABASE is only reported and the table step still runs, so the Boolean
    ''' reflects the table creation alone.
    ''' </summary>
    Public Function Criar_banco_conect_2022() As Boolean

        Dim S As String = ""
        Dim Connection As SqlConnection = GetConnection_master()
        Connection.Open()
        ''agora criar o banco para a conexão
        Dim sql_Criarbanco As String = "USE master;
CREATE DATABASE Conec_sql
ON
( NAME = Conec_sql,
    FILENAME = N'C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA\Conec_sql.mdf',
    SIZE = 40960KB,
    MAXSIZE = UNLIMITED,
    FILEGROWTH = 1024KB )
LOG ON
( NAME =Conec_sql_log,
    FILENAME = N'C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA\Conec_sql_log.ldf',
    SIZE = 12352KB,
    MAXSIZE = 2048GB,
    FILEGROWTH = 10% ) ;"
        Dim Command As SqlCommand
        Command = New SqlCommand(sql_Criarbanco, Connection)

        Try
            Command.ExecuteNonQuery()
        Catch ex As Exception
            Dim mencagem As New ErrorDialog("Erro ao criar banco de dados para conexão: " & ex.Message)
            mencagem.ShowMessageBox()
        Finally
            Connection.Close()
        End Try

        ' The table script runs on a separate connection whose catalog is already Conec_sql.
        ' CREATE TABLE fails if TB_CN already exists, and the function then returns False.
        S = "USE [Conec_sql]
SET ANSI_NULLS ON
SET QUOTED_IDENTIFIER ON

SET ANSI_PADDING ON

CREATE TABLE [dbo].[TB_CN]( [ID] [int] NOT NULL, [EMPRESA] [varchar](50) NULL, [CNPJ] [varchar](50) NULL, [SERVIDOR] [varchar](50) NULL, [XML] [varchar](250) NULL ) ON [PRIMARY]

SET ANSI_PADDING OFF"
        Try
            Dim ConnectionClo As SqlConnection = GetConnection_Conect_sql()
            ConnectionClo.Open()
            Dim Command_criar_tabela As New SqlClient.SqlCommand()
            Command_criar_tabela.CommandText = S
            Command_criar_tabela.CommandType = CommandType.Text
            Command_criar_tabela.Connection = ConnectionClo
            Command_criar_tabela.ExecuteNonQuery()
            ConnectionClo.Close()
            Return True
        Catch ex As Exception
            Dim mencagem As New ErrorDialog("Erro ao criar banco de dados para conexão: " & ex.Message)
            mencagem.ShowMessageBox()
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Runs any script on a connection opened from the given string and reports success in a
    ''' dialog. On failure it shows the error dialog and returns the implicit False. Using disposes
    ''' the command and the connection, even on the early Return.
    ''' </summary>
    Public Function CreateDatabaseAndTable(connectionString As String, query As String) As Boolean
        Try
            Using connection As New SqlConnection(connectionString)
                Using command As New SqlCommand(query, connection)
                    connection.Open()
                    command.ExecuteNonQuery()
                    Dim mencagem As New AlertDialog("Banco de Conexões criado com sucesso!")
                    mencagem.ShowMessageBox_sucesso()


                    Return True
                End Using
            End Using
        Catch ex As Exception

            Dim mencagem As New ErrorDialog("Erro ao criar banco de conexões" & ex.Message)
            mencagem.ShowMessageBox()

        End Try
    End Function

    ''' <summary>
    ''' This checks that Conec_sql exists. Opening under Windows authentication succeeds only if the
    ''' database exists and the user can log in, and every exception maps to the implicit False.
    ''' </summary>
    Private Function Testar_conexa_conecct() As Boolean
        Try
            Using conexao = GetConnection_Conect_sql()
                conexao.Open()
            End Using
            Return True
        Catch ex As Exception

        End Try
    End Function

    Public Function GetConnection_Conect_sql() As SqlClient.SqlConnection
        Try

            ' This unopened Conec_sql connection serves both the existence test and the creation
            ' of TB_CN.
            Dim connectionstring = "Data Source=.\SqlExpress;;Initial Catalog=Conec_sql;Integrated Security=True;Pooling=True"
            Dim connection As New SqlConnection(connectionstring)
            Return connection
        Catch ex As Exception
            MsgBox("Erro de conexão com Servidor" & vbCrLf & "Erro: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds Cloud_platform from scratch and fills its api table from the grid in five steps:
    ''' drop, create, create table, delete, insert. Only the final INSERT reports a failure and
    ''' stops the handler; the earlier steps ignore their errors.
    ''' </summary>
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click

        ' In VB, comparing a String with Nothing is true for both Nothing and an empty string, so
        ' this catches a blank CNPJ field.
        If tx_cnpj_do_cliente.Text = Nothing Then
            MsgBox("Informe o cnpj da empresa")
            Return
        End If
        ' The grid must hold at least one row, because each row becomes an api record below.
        If MetroGrid1.Rows.Count = 0 Then
            MsgBox("Defina antes os parametros de conexões" & vbCrLf &
                   "1º Defina se este servidor é um Terminal ou Servidor" & vbCrLf &
                   "2º Informe o cnpj da Empesa" & vbCrLf &
                   "3º Defina o nome da Loja ou seja : o nome fantasia" & vbCrLf &
                   "4º Clique no botão inserir" & vbCrLf & vbCrLf & vbCrLf)
            Return
        End If
        If MetroGrid1.Rows.Count = 0 Then
            MsgBox("Defina logo a Conexao do banco de dados")
            Return
        End If
        'primeiro excluir o banco cloud
        Try
            Dim Connection = GetConnection_master()
            Connection.Open()
            Dim Command_criar_tabela As New SqlClient.SqlCommand()
            ' Dropping first makes the rebuild repeatable. When Cloud_platform does not exist, or
            ' other sessions are using it, the DROP throws and the error is ignored.
            Command_criar_tabela.CommandText = "DROP DATABASE Cloud_platform"
            Command_criar_tabela.CommandType = CommandType.Text
            Command_criar_tabela.Connection = Connection
            Command_criar_tabela.ExecuteReader()
            Connection.Close()
        Catch ex As Exception

        End Try


        Dim Connection1 As SqlConnection = GetConnection_master()

        ' This Open is outside any Try, so a failed connection to master propagates out of the
        ' click handler.
        Connection1.Open()
        ''agora criar o banco para a conexão
        Dim sql_Criarbanco As String = "USE master;
CREATE DATABASE Cloud_platform
ON
( NAME = Cloud_platform ,
    FILENAME = N'C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA\Cloud_platform.mdf',
    SIZE = 40960KB,
    MAXSIZE = UNLIMITED,
    FILEGROWTH = 1024KB )
LOG ON
( NAME =Cloud_platform_log,
    FILENAME = N'C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA\Cloud_platform_log.ldf',
    SIZE = 12352KB,
    MAXSIZE = 2048GB,
    FILEGROWTH = 10% ) ;"
        Dim Command As SqlCommand
        Command = New SqlCommand(sql_Criarbanco, Connection1)

        Try
            Command.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            Connection1.Close()
        End Try


        Dim S1 As String = "USE [Cloud_platform]
/****** Object:  Table [dbo].[api]    Script Date: 08/02/2021 06:29:21 ******/
SET ANSI_NULLS ON
SET QUOTED_IDENTIFIER ON

SET ANSI_PADDING ON

CREATE TABLE [dbo].[api](
	[id] [int] NOT NULL,
	[api] [varchar](50) NULL,
	[Banco_dad_dados] [varchar](50) NULL
) ON [PRIMARY]

SET ANSI_PADDING OFF"

        ' Errors here, such as an api table that already exists, are ignored.
        Try
            Dim ConnectionClo As SqlConnection = GetConnection_Cloud_platform()
            ConnectionClo.Open()
            Dim Command_criar_tabela As New SqlClient.SqlCommand()
            Command_criar_tabela.CommandText = S1
            Command_criar_tabela.CommandType = CommandType.Text
            Command_criar_tabela.Connection = ConnectionClo
            Command_criar_tabela.ExecuteNonQuery()
            ConnectionClo.Close()
        Catch ex As Exception

        End Try

        'Agora Criar Tabelas Cloud e inserir Dados do banco da conexão

        Dim S As String = ""
        Dim W As Integer = 0
        ' One INSERT is built per grid row, with ids numbered from 1. Two rows whose third cell
        ' holds Loja1 and Loja2 produce (1,N'Loja1',N'Loja1') and (2,N'Loja2',N'Loja2'). Both text
        ' columns take cell index 2, single quotes are doubled, and Convert.ToString turns an
        ' empty cell into an empty string.
        For i As Integer = 0 To MetroGrid1.Rows.Count - 1


            W = W + 1
            S = S & vbCrLf & "INSERT [dbo].[api] ([id], [api], [Banco_dad_dados]) VALUES (" & W & ",N'" & Convert.ToString(MetroGrid1.Rows(i).Cells(2).Value).Replace("'", "''") & "',N'" & Convert.ToString(MetroGrid1.Rows(i).Cells(2).Value).Replace("'", "''") & "')"
        Next

        ' Existing api rows are cleared first, so a rerun leaves only the current grid rows; a
        ' failed DELETE is ignored.
        Try


            ' Create a new SqlCommand object
            Dim Command_criar_tabela As New SqlClient.SqlCommand()
            ' Open the connection
            Dim Connection_Cloudplatform As SqlConnection = GetConnection_Cloud_platform()
            Connection_Cloudplatform.Open()

            ' Build the DELETE statement
            Command_criar_tabela.CommandText = "DELETE FROM api"
            Command_criar_tabela.CommandType = CommandType.Text
            Command_criar_tabela.Connection = Connection_Cloudplatform
            Command_criar_tabela.ExecuteNonQuery()
            Connection_Cloudplatform.Close()
        Catch ex As Exception

        End Try
        ' Execute the INSERT statement
        Try

            ' Create a new SqlCommand object
            Dim Command_criar_tabela As New SqlClient.SqlCommand()

            ' Open the connection
            Dim Connection_Cloudplatform As SqlConnection = GetConnection_Cloud_platform()
            Connection_Cloudplatform.Open()
            ' Build the INSERT statement
            Command_criar_tabela.CommandText = S

            Command_criar_tabela.CommandType = CommandType.Text
            Command_criar_tabela.Connection = Connection_Cloudplatform
            ' All the INSERT statements go to the server as one batch. If it fails, an error
            ' dialog is shown and the handler returns before the success message.
            Command_criar_tabela.ExecuteNonQuery()
            Connection_Cloudplatform.Close()
        Catch ex As Exception
            Dim mencagem As New ErrorDialog("Erro ao criar a configuração cloud plataforma: " & ex.Message)
            mencagem.ShowMessageBox()
            Return
        End Try


        MsgBox("Configuração cloud plataforma criada com sucesso!")
        ' MetroButton12 is shown only after the insert batch succeeds.
        MetroButton12.Visible = True


    End Sub
    Public Function GetConnection_Cloud_platform() As SqlClient.SqlConnection
        Try

            ' Returns an unopened Windows-authentication connection to Cloud_platform; each step
            ' in Label8_Click opens a fresh one and closes it itself.
            Dim connectionstring = "Data Source=.\SqlExpress;;Initial Catalog=Cloud_platform;Integrated Security=True;Pooling=True"

            Dim connection As New SqlConnection(connectionstring)
            Return connection
        Catch ex As Exception
            MsgBox("Erro de conexão com Servidor" & vbCrLf & "Erro: " & ex.Message)
        End Try
    End Function

    Private Sub FinalizarInstalacao_Shown(sender As Object, e As EventArgs) Handles Me.Shown


    End Sub
End Class
