' Installs or updates a desktop program whose files live in fixed folders on drive C, driven from
' a Windows Forms window. When the form is shown, it passes a fixed list of process names to
' Funcoes.MatarProcessos, and in automatic mode it runs Executa at once; otherwise the button
' starts it. For an update, Executa extracts ARQUIVOS.Zip into the UPDATE staging folder and lists
' every .gz file found there as a row of DataGridView1. It then empties the main program folder
' and gunzips each listed file into a folder chosen by its extension. Compressed copies of the
' Update files are kept in Atualizador, where ExecutaUpdAtualizado later unpacks them. The
' decompression streams are class fields shared by every call, and steps pass data only through
' the grid rows and fixed paths.
Imports System.DirectoryServices.ActiveDirectory
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports MetroFramework
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices.WindowsRuntime
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Xml
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Management
Imports Newtonsoft.Json.Linq
Imports System.Text
Imports Ionic.Zip
Imports Ionic.Zlib
''' <summary>
''' Windows Forms window, since it handles its own Load and Shown events. Its methods run on the UI
''' thread, one after another, and DoEvents calls keep it repainting between the long steps.
''' </summary>
Public Class INSTALAR


    ''' <summary>
    ''' Selects the branch in Executa. False extracts the zip, replaces the program files and then
    ''' starts a program. True skips all of that, deletes the zip and shows FinalizarInstalacao
    ''' without starting anything.
    ''' </summary>
    Public Property NOVA_INSTALACAO As Boolean
    Public Property ATUALIZAR_ATUALIZADOR_ As Boolean

    Dim AuxiXML_Config_UNINFE As String
    Dim tratamentoXml As New Cl_TratamentoXML
    Private Property VERSAO_DESKTOP As String
    Private Property CNPJ_CLIENTE As String
    Private Property UPDATE_UNINFE_WEB As Boolean
    Public Property EmTerminal_Server As String
    Public Property PATHC_DOWNLOAD As String

    ''' <summary>
    ''' Read by INSTALAR_Shown: when True, Executa runs as soon as the form appears and the run and
    ''' exit buttons are disabled once it returns.
    ''' </summary>
    Public Property DONWLOAD_AUTOMATICO As Boolean

    ''' <summary>
    ''' Set to the extraction folder for each zip entry that InstalarSubstituindo processes.
    ''' </summary>
    Public Property LER_ARQUIVO As String

    Dim ARQUIVOS As String
    Dim CONEXAO As String
    Dim HOST As String
    Dim USER As String
    Dim BD As String
    Dim SSL As String
    ''' <summary>
    ''' Backing field for Computador_servidor1. Executa hands it to FinalizarInstalacao on a new
    ''' installation.
    ''' </summary>
    Dim Computador_servidor As Boolean

    Public Property Computador_servidor1 As Boolean
        Get
            Return Computador_servidor
        End Get
        Set(value As Boolean)
            Computador_servidor = value
        End Set
    End Property

    Private Sub INSTALAR_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim identidade = WindowsIdentity.GetCurrent()
        Dim principal = New WindowsPrincipal(identidade)

    End Sub
    Public Property InstalarServidor As Boolean

    ''' <summary>
    ''' Opens the zip with Ionic's ZipFile.Read and extracts each entry into Destino, overwriting
    ''' existing files. An entry whose resolved path falls outside Destino is skipped. Returns True
    ''' when every entry was handled. Any exception, including a missing or damaged zip, asks the
    ''' application to close and returns False, which makes Executa leave at once.
    ''' </summary>
    Public Function InstalarSubstituindo(Destino As String, Origem As String) As Boolean
        Try

            Me.pgbarDownload.Text = "Preparando arquivos..."
            Using arquivoZip As ZipFile = ZipFile.Read(Origem)

                Me.pgbarDownload.Text = "Descompactando arquivos Principais..."
                For Each item In arquivoZip

                    LER_ARQUIVO = Destino

                    ' Entry names can carry ".." segments or rooted paths. Such an entry would be
                    ' written outside the staging folder, so it is passed over rather than
                    ' extracted.
                    If Not EntradaDentroDaPasta(Destino, item.FileName) Then
                        Continue For
                    End If

                    ' OverwriteSilently lets a rerun succeed even when the staging folder still
                    ' holds files that could not be deleted beforehand.
                    item.Extract(Destino, ExtractExistingFileAction.OverwriteSilently)

                Next

            End Using

            Return True
        Catch ex As Exception


            ' Application.Exit only asks the message loops to close and then returns. The Return
            ' below still runs, so the caller sees False.
            Application.Exit()
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Resolves both the folder and the entry to absolute paths, then accepts the entry only if it
    ''' is the folder itself or lies beneath it. Example with Pasta "C:\R\UPDATE": "sub\a.dll"
    ''' becomes "C:\R\UPDATE\sub\a.dll" and is accepted, while "..\a.dll" becomes "C:\R\a.dll" and
    ''' is rejected.
    ''' </summary>
    Private Function EntradaDentroDaPasta(Pasta As String, NomeEntrada As String) As Boolean
        ' An empty or Nothing folder falls back to the current directory. Trailing separators are
        ' trimmed on both sides so that "C:\R\UPDATE\" and "C:\R\UPDATE" compare as equal.
        Dim baseCompleta As String = Path.GetFullPath(If(String.IsNullOrEmpty(Pasta), ".", Pasta)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        Dim caminhoCompleto As String = Path.GetFullPath(Path.Combine(baseCompleta, NomeEntrada)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        ' The separator added to the prefix keeps a sibling folder from passing. Without it,
        ' "C:\R\UPDATE_OLD\x" would start with "C:\R\UPDATE". Comparison ignores case, as Windows
        ' paths do.
        Return caminhoCompleto.Equals(baseCompleta, StringComparison.OrdinalIgnoreCase) OrElse
            caminhoCompleto.StartsWith(baseCompleta & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
    End Function
#Disable Warning IDE1006 ' Estilos de Nomenclatura
    ''' <summary>
    ''' Writes the text "Servidor=2" as UTF-8 bytes to HostServer.txt in the SGV_Servidor folder. An
    ''' existing file is deleted and the code jumps back to the label, so the create branch always
    ''' writes the final content. Returns True after writing. On an exception it shows the error and
    ''' returns the Boolean default, False.
    ''' </summary>
    Public Function Definir_novo_servidor() As Boolean
#Enable Warning IDE1006 ' Estilos de Nomenclatura
        Try


basedisco:
            Dim ArquivoHost As String = ""

            If Not String.IsNullOrEmpty("C:\Allerel_Sistemas\SGV_Servidor\HostServer.txt") Then
                ArquivoHost = "C:\Allerel_Sistemas\SGV_Servidor\HostServer.txt"
            End If
            Dim TextoHost As String = ""
            TextoHost = "Servidor=2"

            If Not File.Exists(ArquivoHost) Then
                ' File.Create needs the SGV_Servidor folder to exist already. If it does not,
                ' DirectoryNotFoundException goes to the Catch and the message box.
                Using arq As FileStream = File.Create(ArquivoHost)
                    Dim dadosArq As Byte() = New UTF8Encoding(True).GetBytes(TextoHost)
                    arq.Write(dadosArq, 0, dadosArq.Length)
                    arq.Close()
                    Return True
                End Using
            Else

                File.Delete("C:\Allerel_Sistemas\SGV_Servidor\HostServer.txt")
                ' After the delete, the jump re-enters at the label, where File.Exists is now
                ' False and the file is recreated with fresh content.
                GoTo basedisco
            End If
        Catch ex As Exception

            MsgBox("Não foi possível criar o Arquivo. Erro: " & ex.Message, MsgBoxStyle.MsgBoxRight +
                  MsgBoxStyle.OkOnly)
        End Try
    End Function


    ''' <summary>
    ''' Fills DataGridView1 with one row per .gz file in the UPDATE folder. Each row holds the bare
    ''' file name in its first cell, which Executa reads back row by row. The progress bar advances
    ''' one step per file.
    ''' </summary>
    Public Function PrepararArquivos() As Boolean
        Dim dir As New System.IO.DirectoryInfo("C:\Allerel_Sistemas\UPDATE")
        Dim fi As IO.FileInfo()

        Me.pgbarDownload.Text = "Preparando arquivos...."

        ' GetFiles without a SearchOption looks only at the top level. Any .gz extracted into a
        ' subfolder of UPDATE is not listed and so not installed.
        fi = dir.GetFiles("*.gz")

        Me.pgbarDownload.Maximum = fi.Length
        pgbarDownload.Value = 0

        For i = 0 To fi.Length - 1
            Dim f As IO.FileInfo = fi.GetValue(i)
            Dim temp As String() = New String() {f.Name}
            DataGridView1.Rows.Add(temp)
            pgbarDownload.Value = pgbarDownload.Value + 1

        Next


        Return True

    End Function

    ''' <summary>
    ''' Streams arquivoOrigem through a GZip decompressor into arquivoDestino, creating or
    ''' truncating the destination. Returns True when the whole input has been read. If an exception
    ''' occurs it is swallowed and the function ends without a value, returning Nothing. The
    ''' callers' "= False" test treats that as failure.
    ''' </summary>
    Public Function Descompar_arquiso_gz(arquivoOrigem As String, arquivoDestino As String)

        Try


            streamFonte = New System.IO.FileStream(arquivoOrigem,
System.IO.FileMode.Open, System.IO.FileAccess.Read)
            streamDestino = New System.IO.FileStream(arquivoDestino,
System.IO.FileMode.Create, System.IO.FileAccess.Write)
            ' leaveOpen True means closing the decompressor does not close the source file. This
            ' is why the Finally closes streamFonte on its own.
            streamDescompactado = New GZipStream(streamFonte, CompressionMode.Decompress, True)
            Dim buffer As Byte() = New Byte(4096) {}

            While (True)
                Dim Count As Integer = streamDescompactado.Read(buffer, 0,
                4096)
                ' Read returns 0 only once the compressed data is exhausted. Every chunk before
                ' that, even a short one, is written out with its actual length in Count.
                If Count = 0 Then Exit While
                streamDestino.Write(buffer, 0, Count)
            End While
            Return True
        Catch ex As Exception

        Finally
            ' Runs on success and failure alike, releasing the file handles. Without this, the
            ' destination could stay locked for the next step or for the program started at the
            ' end.
            If streamFonte IsNot Nothing Then streamFonte.Close()
            If streamDescompactado IsNot Nothing Then streamDescompactado.Close()
            If streamDestino IsNot Nothing Then streamDestino.Close()

        End Try

    End Function
    ''' <summary>
    ''' Passes a fixed list of process names to Funcoes.MatarProcessos in turn. The DoEvents calls
    ''' between names let the form repaint during the pauses. Always returns True, so the checks in
    ''' Executa and ExecutaUpdAtualizado always continue.
    ''' </summary>
    Public Function MatarProcessosF() As Boolean

        Dim PROCESSO As String

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_SistemasGESTOR_DAV"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_SistemasGESTOR_NFCE"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_SistemasGESTOR"
        Funcoes.MatarProcessos(PROCESSO)


        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_Sistemas_Cloud_Driver"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        'MONITOR DO MDe 
        PROCESSO = "Monitor_MDe"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TFORCA_DE_VENDAS"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TFESTOQUE"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TFINANCEIRO"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TPESSOAS"
        Funcoes.MatarProcessos(PROCESSO)
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TPRINT"
        Funcoes.MatarProcessos(PROCESSO)
        Return True

    End Function

    ''' <summary>
    ''' Manual start of the same installation flow that INSTALAR_Shown triggers in automatic mode.
    ''' </summary>
    Private Sub MetroButton5_Click(sender As Object, e As EventArgs) Handles MetroButton5.Click


        Executa()


    End Sub

    Private Sub MetroLabel7_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub MetroButton1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroButton2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroButton6_Click(sender As Object, e As EventArgs) Handles MetroButton6.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Toggles MetroButton3 as a checkbox. Selecting it shows the checkmark in blue and clears
    ''' MetroButton4. Clicking it again clears it, so both buttons can end up unselected.
    ''' </summary>
    Private Sub MetroButton3_Click(sender As Object, e As EventArgs) Handles MetroButton3.Click

        If (MetroButton3.BackgroundImage Is Nothing) Then
            MetroButton3.BackgroundImage = My.Resources.checkmark_for_verification
            MetroButton3.BackColor = MetroColors.Blue
            MetroButton4.BackColor = MetroColors.Silver
            MetroButton4.BackgroundImage = Nothing

        Else
            MetroButton3.BackColor = MetroColors.Silver
            MetroButton3.BackgroundImage = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Mirror of MetroButton3_Click: selecting this button clears MetroButton3, and a second click
    ''' clears this one.
    ''' </summary>
    Private Sub MetroButton4_Click(sender As Object, e As EventArgs) Handles MetroButton4.Click
        If (MetroButton4.BackgroundImage Is Nothing) Then
            MetroButton4.BackgroundImage = My.Resources.checkmark_for_verification
            MetroButton4.BackColor = MetroColors.Blue
            MetroButton3.BackColor = MetroColors.Silver
            MetroButton3.BackgroundImage = Nothing
        Else
            MetroButton4.BackColor = MetroColors.Silver
            MetroButton4.BackgroundImage = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Copies a folder tree recursively. Files go first, then each subfolder through the same
    ''' method. With Sobrepor False, files already present at the destination are kept. Throws
    ''' DirectoryNotFoundException when the source is missing or when the destination's parent does
    ''' not exist.
    ''' </summary>
    Public Sub copiarDiretorio(ByVal CaminhoFonte As String, ByVal CaminhoDestino As String, Optional ByVal Sobrepor As Boolean = False)
        Dim diretorio_origem As New IO.DirectoryInfo(CaminhoFonte)
        Dim diretorio_destino As New IO.DirectoryInfo(CaminhoDestino)
        If diretorio_origem.Exists Then
            ' Only the immediate parent must exist, because just the last level is created here.
            ' In the recursive calls this always holds, since the parent was created one level up.
            If Not diretorio_destino.Parent.Exists Then
                Throw New IO.DirectoryNotFoundException(" O diretório de destino não existe : " & diretorio_destino.FullName)
            End If
            If Not diretorio_destino.Exists Then
                diretorio_destino.Create()
            End If
            Dim Arquivo As IO.FileInfo
            For Each Arquivo In diretorio_origem.GetFiles
                If Sobrepor Then
                    Arquivo.CopyTo(System.IO.Path.Combine(diretorio_destino.FullName, Arquivo.Name), True)
                Else
                    If Not IO.File.Exists(IO.Path.Combine(diretorio_destino.FullName, Arquivo.Name)) Then
                        Arquivo.CopyTo(IO.Path.Combine(diretorio_destino.FullName, Arquivo.Name), False)
                    End If
                End If
            Next
            Dim subDiretorio As IO.DirectoryInfo
            For Each subDiretorio In diretorio_origem.GetDirectories
                copiarDiretorio(subDiretorio.FullName, IO.Path.Combine(diretorio_destino.FullName, subDiretorio.Name), Sobrepor)
            Next
        Else
            Throw New IO.DirectoryNotFoundException("Diretório origem não existe " & diretorio_origem.FullName)
        End If

    End Sub
    ''' <summary>
    ''' Runs when the window is first displayed. DoEvents lets the form paint before the process
    ''' names are handed to Funcoes.MatarProcessos. Some names appear twice in the list. In
    ''' automatic mode it then runs Executa and disables the run and exit buttons after Executa
    ''' returns.
    ''' </summary>
    Private Sub INSTALAR_Shown(sender As Object, e As EventArgs) Handles Me.Shown


        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()


        Dim PROCESSO As String
        'MONITOR DO MDe 

        PROCESSO = "Monitor_MDe"
        Funcoes.MatarProcessos(PROCESSO)
        Application.DoEvents()
        Application.DoEvents()


        PROCESSO = "Allerel_SistemasGESTOR_NFCE"
        Funcoes.MatarProcessos(PROCESSO)
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_SistemasGESTOR_DAV"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_SistemasGESTOR"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()

        PROCESSO = "SINCRONIZADOR_MYSQL"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "UninFe"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_Sistemas_Cloud_Driver"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        PROCESSO = "Allerel_SistemasGESTOR_DAV"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_SistemasGESTOR_NFCE"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "Allerel_SistemasGESTOR"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        ' Directory.CreateDirectory also creates missing parents, so this single call creates the
        ' root folder along with SGV_Servidor, which Definir_novo_servidor needs.
        If (Directory.Exists("C:\Allerel_Sistemas") = False) Then
            Confirmar_ou_criarPasta("C:\Allerel_Sistemas\SGV_Servidor")

        End If


        Application.DoEvents()
        Application.DoEvents()

        'MONITOR DO MDe 
        PROCESSO = "Monitor_MDe"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TNFCE"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TFESTOQUE"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TFINANCEIRO"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TFORCA_DE_VENDAS"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TNFCE"
        Funcoes.MatarProcessos(PROCESSO)

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TPESSOAS"
        Funcoes.MatarProcessos(PROCESSO)
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        PROCESSO = "TPRINT"
        Funcoes.MatarProcessos(PROCESSO)

        MetroButton5.BackColor = MetroColors.Blue

        If (Me.DONWLOAD_AUTOMATICO = True) Then

            Executa()
            MetroButton5.Enabled = False
            MetroButton6.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Unpacks the three compressed Update files that Executa left in Atualizador into the main
    ''' program folder. It then deletes those .gz copies and starts the main program.
    ''' MatarProcessosF always returns True, so both nested checks pass.
    ''' </summary>
    Public Sub ExecutaUpdAtualizado()

        If (MatarProcessosF() = True) Then


            If (MatarProcessosF() = True) Then


                ' The nested Replace calls rebuild the file name. "Update.exe.gz" loses ".gz" to
                ' give "Update.exe", loses ".exe" to give "Update", and then ".exe" is appended,
                ' giving "...\Allerel_SistemasGESTOR\Update.exe".
                Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace("Update.exe.gz", ".gz", ""), ".exe", "") & ".exe"
                Dim arquivoOrigem As String = "C:\Allerel_Sistemas\Atualizador\Update.exe.gz"

                If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                    MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                End If

                ' Same rebuild for the config file: "Update.exe.config.gz" becomes
                ' "Update.exe.config", then "Update", then "Update.exe.config" again.
                Dim arquivoDestino2 As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace("Update.exe.config.gz", ".gz", ""), ".exe.config", "") & ".exe.config"
                Dim arquivoOrigem2 As String = "C:\Allerel_Sistemas\Atualizador\Update.exe.config.gz"

                If Descompar_arquiso_gz(arquivoOrigem2, arquivoDestino2) = False Then
                    MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem2, MsgBoxStyle.OkOnly)
                End If


                Dim arquivoDestino3 As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace("Update.xml.gz", ".gz", ""), ".xml", "") & ".xml"
                Dim arquivoOrigem3 As String = "C:\Allerel_Sistemas\Atualizador\Update.xml.gz"

                If Descompar_arquiso_gz(arquivoOrigem3, arquivoDestino3) = False Then
                    MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem3, MsgBoxStyle.OkOnly)
                End If
            End If
            ' The one-second pauses come before each delete. File.Delete raises no error if the
            ' file is already gone, but it does throw if the file is still locked.
            Thread.Sleep(1000)
            File.Delete("C:\Allerel_Sistemas\Atualizador\Update.xml.gz")
            Thread.Sleep(1000)
            File.Delete("C:\Allerel_Sistemas\Atualizador\Update.exe.config.gz")
            Thread.Sleep(1000)
            File.Delete("C:\Allerel_Sistemas\Atualizador\Update.exe.gz")

            ' Application.Exit returns immediately, so the Process.Start below still runs and
            ' launches the main program as this one closes.
            Application.Exit()

            System.Diagnostics.Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR.exe")


            Application.Exit()

        End If
    End Sub

    ''' <summary>
    ''' Deletes the top-level files in Pasta that match the search pattern in Extensao, for example
    ''' "*.dll". It skips any file whose full path contains "Update", "GenoNFeXml" or "NOVO_ICONE",
    ''' checked case-sensitively. A failure on one file is ignored and the loop continues. Returns
    ''' True unless the folder cannot be enumerated, in which case it returns Nothing, read as
    ''' False.
    ''' </summary>
    Public Function Apagar_Arquivos_dentro_da_pasta(Pasta As String, Extensao As String) As Boolean


        Try

            Dim dirInfo = New DirectoryInfo(Pasta)

            Dim arquivosASeremExcluidos As IEnumerable(Of FileInfo) = dirInfo.EnumerateFiles(Extensao)
            Dim fiTemp As FileInfo

            For Each fiTemp In arquivosASeremExcluidos
                Try

                    ' The test runs on the full path, folder included. If Pasta itself contains
                    ' "Update", every file is kept.
                    If (fiTemp.FullName.Contains("Update") = False) Then
                        If (fiTemp.FullName.Contains("GenoNFeXml") = False) Then
                            If (fiTemp.FullName.Contains("NOVO_ICONE") = False) Then
                                File.Delete(fiTemp.FullName)
                            End If
                        End If
                    End If

                Catch ex As Exception

                End Try

            Next
            Return True

        Catch ex As Exception

        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' Moves a file to the Recycle Bin through the Windows shell. AllDialogs shows the shell's
    ''' progress and confirmation dialogs. The inner Catch swallows every error, including the user
    ''' cancelling, so the caller never sees a failure.
    ''' </summary>
    Private Sub EnviarArquivoParaLixeira(ByVal recurso As String)


        Try

            Try


                My.Computer.FileSystem.DeleteFile(recurso,
FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)


            Catch ex As Exception

            End Try


        Catch ex As Exception
            Throw
        End Try


    End Sub
    ''' <summary>
    ''' Directory counterpart of EnviarArquivoParaLixeira: the whole folder goes to the Recycle Bin
    ''' with the shell dialogs, and errors are swallowed inside.
    ''' </summary>
    Private Sub EnviarDiretorioParaLixeira(ByVal recurso As String)
        Try


            Try

                My.Computer.FileSystem.DeleteDirectory(recurso,
FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)


            Catch ex As Exception

            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the path's attributes carry the Directory flag. A missing, empty or
    ''' invalid path makes GetAttributes throw, which the Catch swallows, so the Boolean default
    ''' False is returned.
    ''' </summary>
    Public Function Ediretorio(path As String) As Boolean

        Dim attr As FileAttributes
        Try
            attr = File.GetAttributes(path)
            If (attr And FileAttributes.Directory) = FileAttributes.Directory Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

        End Try


    End Function
    ''' <summary>
    ''' Sends Pasta to the Recycle Bin as a folder or as a file, depending on what exists at that
    ''' path. An empty or missing path does nothing. For example, "" makes Ediretorio return False,
    ''' and File.Exists("") is False. Returns Nothing.
    ''' </summary>
    Public Function Apagar_arquivos(Pasta As String)

        Dim arquivo_nome As String = ""

        Try
            If Not (Pasta = String.Empty) Then
                arquivo_nome = Pasta
            End If

            Try
                If (Ediretorio(arquivo_nome) = True) Then

                    If Directory.Exists(arquivo_nome) Then
                        EnviarDiretorioParaLixeira(arquivo_nome)
                    End If


                ElseIf File.Exists(arquivo_nome) Then
                    EnviarArquivoParaLixeira(arquivo_nome)

                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Sends the entire main program folder, with its subfolders, to the Recycle Bin. Any error is
    ''' ignored.
    ''' </summary>
    Public Sub Excluir_maximo_de_arquivos_anterios()


        Try

            Apagar_arquivos("C:\Allerel_Sistemas\Allerel_SistemasGESTOR")


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Empties a folder but keeps the folder itself. Top-level files are deleted first, then each
    ''' subfolder together with its contents. Each failed delete gets one retry with eased
    ''' attributes or permissions. If a retry also fails, the outer Catch ends the whole loop
    ''' silently, and the remaining items stay in place.
    ''' </summary>
    Public Sub DeletarConteudoDoDiretorio(ByVal diretorio As String)
        Try

            If IO.Directory.Exists(diretorio) Then

                'pega o nome de todos os arquivos
                Dim listaArquivos() As String = IO.Directory.GetFiles(diretorio)
                'pega o nome de todos os diretórios
                Dim pastas() As String = IO.Directory.GetDirectories(diretorio)

                'Apaga todos os arquivos
                For Each arquivo As String In listaArquivos
                    Try
                        IO.File.Delete(arquivo)
                    Catch ex As IO.IOException
                        ' For an IOException, clears attributes such as ReadOnly or Hidden, then
                        ' tries the delete once more.
                        IO.File.SetAttributes(arquivo, IO.FileAttributes.Normal)
                        IO.File.Delete(arquivo)
                    Catch ex As UnauthorizedAccessException
                        Dim novaPermissao As New Security.AccessControl.FileSecurity
                        ' Protecting the rules with preserve=False drops every inherited rule.
                        ' After SetAccessControl, the file carries only the single rule below,
                        ' which gives the current user full control.
                        novaPermissao.SetAccessRuleProtection(True, False)
                        novaPermissao.AddAccessRule(New Security.AccessControl.FileSystemAccessRule(Environment.UserDomainName & "\" & Environment.UserName, Security.AccessControl.FileSystemRights.FullControl, Security.AccessControl.AccessControlType.Allow))
                        IO.File.SetAccessControl(arquivo, novaPermissao)
                        IO.File.SetAttributes(arquivo, IO.FileAttributes.Normal)
                        IO.File.Delete(arquivo)
                    End Try
                Next

                'após apagar todos os arquivos apagamos as pastas
                For Each pasta As String In pastas
                    Try
                        IO.Directory.Delete(pasta, True)
                    Catch ex As IO.IOException
                        Dim di As New IO.DirectoryInfo(pasta)
                        ' Resets the attributes of the folder itself only. Files inside keep
                        ' theirs, and Delete(True) may still fail on them, which sends control to
                        ' the outer Catch.
                        di.Attributes = IO.FileAttributes.Normal
                        di.Delete(True)
                    Catch ex As UnauthorizedAccessException
                        ' Same permission replacement as for files, applied to the folder, before
                        ' the recursive delete is tried again.
                        Dim novaPermissao As New Security.AccessControl.DirectorySecurity
                        novaPermissao.SetAccessRuleProtection(True, False)
                        novaPermissao.AddAccessRule(New Security.AccessControl.FileSystemAccessRule(Environment.UserDomainName & "\" & Environment.UserName, Security.AccessControl.FileSystemRights.FullControl, Security.AccessControl.AccessControlType.Allow))
                        IO.Directory.SetAccessControl(pasta, novaPermissao)
                        IO.Directory.Delete(pasta, True)
                    End Try
                Next
            End If
        Catch ex As Exception
            'se chegou algum erro nem remove o diretorio nem retorna o erro
        End Try
    End Sub
    ''' <summary>
    ''' Main installation sequence. It makes sure the folder layout exists and hands the process
    ''' list to MatarProcessosF. On an update it stages and installs the files listed in
    ''' DataGridView1. Finally it removes ARQUIVOS.Zip and starts either UpdateBanco.exe or the main
    ''' program. On a new installation it shows FinalizarInstalacao instead of starting anything.
    ''' </summary>
    Public Sub Executa()

        If Directory.Exists("C:\Allerel_Sistemas") = False Then
            Confirmar_ou_criarPasta("C:\Allerel_Sistemas")
        End If
        Confirmar_ou_criarPasta("C:\Allerel_Sistemas\Allerel_SistemasGESTOR")
        Confirmar_ou_criarPasta("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Pub")
        Confirmar_ou_criarPasta("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Relatorios")
        Confirmar_ou_criarPasta("C:\Allerel_Sistemas\UPDATE")
        Confirmar_ou_criarPasta("C:\Allerel_Sistemas\UPDATE\COPIA_OLD")

        If (MatarProcessosF() = True) Then


            If NOVA_INSTALACAO = False Then

                Dim arquivo_origem = "C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip"
                Try
                    ' The staging folder is emptied first so that PrepararArquivos lists only the
                    ' .gz files from this zip and not ones left by an earlier run.
                    DeletarConteudoDoDiretorio("C:\Allerel_Sistemas\UPDATE")
                Catch ex As Exception

                End Try
                ' On failure, InstalarSubstituindo has already asked the application to exit.
                ' Leaving here skips the install steps, so the main folder is not emptied when
                ' there is nothing to copy in.
                If (InstalarSubstituindo("C:\Allerel_Sistemas\UPDATE", arquivo_origem) = False) Then

                    Exit Sub
                End If


                ' A False result skips the install and goes straight to deleting the zip and
                ' starting the program.
                If (PrepararArquivos() = False) Then
                    GoTo ApagarZip
                End If


                Try
                    ' The old program files are removed before the new ones are written. After the
                    ' loop, the main folder holds only what the zip supplied, apart from items
                    ' that could not be deleted.
                    DeletarConteudoDoDiretorio("C:\Allerel_Sistemas\Allerel_SistemasGESTOR")
                Catch ex As Exception

                End Try
                ' Emptying the main folder also removes Pub and Relatorios, which the files below go to.
                Confirmar_ou_criarPasta("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Pub")
                Confirmar_ou_criarPasta("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Relatorios")


                lbl_legenda_extrai.Text = "Instalando...!"
                lbl_legenda_extrai.Refresh()

                ' The progress bar's maximum is the row count, so it advances one step per row
                ' processed below.
                pgbarDownload.Maximum = Me.DataGridView1.Rows.Count

                pgbarDownload.Value = 0

                For linha As Integer = 0 To DataGridView1.Rows.Count - 1


                    ' Stops at the first row whose first cell is empty, such as the blank new-row
                    ' line a DataGridView shows when users may add rows. Rows after it are not
                    ' processed.
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value Is Nothing) Then
                        Exit For
                    End If


                    Me.lbl_legenda_extrai.Text = DataGridView1.Rows(linha).Cells(0).Value
                    lbl_legenda_extrai.Refresh()


                    '########DESCOMPACTAR .DLL MOVENDO DA PASTA RAIZ UPDATE PARA A PRINCIPAL DO PROGRAMA###################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".dll")) Then


                        ' These five DLL archives are not unpacked into the main folder. Every
                        ' other name containing ".dll" is.
                        If (Me.DataGridView1.Rows(linha).Cells(0).Value <> "CircularProgressBar.dll.gz" And Me.DataGridView1.Rows(linha).Cells(0).Value <> "Ionic.Zip.dll.gz" And Me.DataGridView1.Rows(linha).Cells(0).Value <> "MetroFramework.dll.gz" And Me.DataGridView1.Rows(linha).Cells(0).Value <> "MetroFramework.Fonts.dll.gz" And Me.DataGridView1.Rows(linha).Cells(0).Value <> "WinFormAnimation.dll.gz") Then


                            ' Example: "Relatorio.dll.gz" loses ".gz" and then ".dll" to give
                            ' "Relatorio", and ".dll" is appended, so the file lands at
                            ' "...\Allerel_SistemasGESTOR\Relatorio.dll".
                            Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".dll", "") & ".dll"
                            Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                            If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                                MsgBox("Erro ao descompactar os Arquivos .dll", MsgBoxStyle.OkOnly)

                            End If
                        End If
                    End If


                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".exe")) Then

                        ' The compressed Update.exe.gz is copied unchanged into Atualizador, where
                        ' ExecutaUpdAtualizado reads it later. The check below keeps it, and
                        ' Suporte002.exe.gz, out of the main folder.
                        If (Me.DataGridView1.Rows(linha).Cells(0).Value = "Update.exe.gz") Then
                            Dim arquivoCompactado As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value
                            Dim arquivoDEST As String = "C:\Allerel_Sistemas\Atualizador\Update.exe.gz"
                            FileSystem.FileCopy(arquivoCompactado, arquivoDEST)
                        End If

                        ' Every other archive containing ".exe" is unpacked into the main folder
                        ' under its name without ".gz".
                        If (Me.DataGridView1.Rows(linha).Cells(0).Value <> "Suporte002.exe.gz" And Me.DataGridView1.Rows(linha).Cells(0).Value <> "Update.exe.gz") Then

                            Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".exe", "") & ".exe"
                            Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                            If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                                MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                            End If

                        End If


                    End If


                    ' Images go to the Pub subfolder, which was recreated just before the loop.
                    ' "x.jpg.gz" becomes "...\Pub\x.jpg".
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".jpg")) Then

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Pub\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".jpg", "") & ".jpg"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If

                    '########DESCOMPACTAR .JPEG MOVENDO DA PASTA RAIZ UPDATE PARA A PASTA PUB###################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".jpeg")) Then

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Pub\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".jpeg", "") & ".jpeg"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If


                    '########DESCOMPACTAR .PNG MOVENDO DA PASTA RAIZ UPDATE PARA A PASTA PUB###################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".png")) Then

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Pub\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".png", "") & ".png"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If


                    '########DESCOMPACTAR .RPT MOVENDO DA PASTA RAIZ UPDATE PARA A PASTA RELATORIOS###################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".rpt")) Then

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Relatorios\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".rpt", "") & ".rpt"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If



                    '###################DESCOMPACTAR .XML MOVENDO DA PASTA RAIZ PARA A PRINCIPAL DO PROGRAMA################################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".xml")) Then

                        ' Keeps a compressed copy of Update.xml in Atualizador for
                        ' ExecutaUpdAtualizado. The same file is also unpacked into the main
                        ' folder below.
                        If (Me.DataGridView1.Rows(linha).Cells(0).Value = "Update.xml.gz") Then
                            Dim arquivoCompactado As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value
                            Dim arquivoDEST As String = "C:\Allerel_Sistemas\Atualizador\Update.xml.gz"
                            FileSystem.FileCopy(arquivoCompactado, arquivoDEST)
                        End If

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".xml", "") & ".xml"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If

                    '###################DESCOMPACTAR .XML MOVENDO DA PASTA RAIZ PARA A PRINCIPAL DO PROGRAMA################################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".xml")) Then

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".xml", "") & ".xml"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If


                    '########DESCOMPACTAR .CONFIG MOVENDO DA PASTA O CONFIG PRINCIPAL PARA O PROGRAMA###################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".config")) Then

                        ' Keeps a compressed copy of the Update config in Atualizador for
                        ' ExecutaUpdAtualizado, next to the Update.exe.gz copied earlier in the
                        ' loop.
                        If (Me.DataGridView1.Rows(linha).Cells(0).Value = "Update.exe.config.gz") Then
                            Dim arquivoCompactado As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value
                            Dim arquivoDEST As String = "C:\Allerel_Sistemas\Atualizador\Update.exe.config.gz"
                            FileSystem.FileCopy(arquivoCompactado, arquivoDEST)
                        End If

                        ' Example: "App.exe.config.gz" becomes "App.exe.config", the ".exe.config"
                        ' part is removed to leave "App", and it is appended back, giving
                        ' "...\Allerel_SistemasGESTOR\App.exe.config".
                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".exe.config", "") & ".exe.config"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If
                    End If

                    '########DESCOMPACTAR .frx MOVENDO DA PASTA RAIZ UPDATE PARA A PRINCIPAL DO PROGRAMA###################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".frx")) Then

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".frx", "") & ".frx"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If

                    '########DESCOMPACTAR .pdf MOVENDO DA PASTA RAIZ UPDATE PARA A PRINCIPAL DO PROGRAMA###################
                    If (Me.DataGridView1.Rows(linha).Cells(0).Value.ToString.Contains(".pdf")) Then

                        Dim arquivoDestino As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\" & Strings.Replace(Strings.Replace(Me.DataGridView1.Rows(linha).Cells(0).Value, ".gz", ""), ".pdf", "") & ".pdf"
                        Dim arquivoOrigem As String = "C:\Allerel_Sistemas\UPDATE\" & Me.DataGridView1.Rows(linha).Cells(0).Value

                        If Descompar_arquiso_gz(arquivoOrigem, arquivoDestino) = False Then
                            MsgBox("Erro ao descompactar os Arquivos " & arquivoOrigem, MsgBoxStyle.OkOnly)
                        End If

                    End If

                    ' Advances once per row processed, so Value reaches Maximum when every row has
                    ' been handled.
                    Me.pgbarDownload.Value += 1
                    Me.pgbarDownload.Text = pgbarDownload.Value & "%"


                Next

            End If

            ' New installation: none of the extraction above ran. The zip is removed and the
            ' finishing dialog is shown modally, with the server flag passed on to it.
            If NOVA_INSTALACAO = True Then
                Try
                    File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip")
                Catch ex As Exception
                End Try
                Dim F As New FinalizarInstalacao
                F.Computador_servidor1 = Computador_servidor
                F.ShowDialog()
            End If

' Reached after the loop, after the new-installation dialog closes, or directly when
' PrepararArquivos fails. A failed delete of the zip is ignored.
ApagarZip:
            Try
                File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip")
            Catch ex As Exception

            End Try

            If (NOVA_INSTALACAO = False) Then

                ' Application.Exit does not stop execution, so Process.Start still runs. When a
                ' SQLEXPRESS instance is registered, the database update program starts; otherwise
                ' the main program starts.
                If VerificarSeEServidor() = True Then
                    Application.Exit()
                    System.Diagnostics.Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\UpdateBanco.exe")
                Else
                    Application.Exit()
                    System.Diagnostics.Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR.exe")

                End If


            End If

        End If

    End Sub

    ''' <summary>
    ''' Looks under HKEY_LOCAL_MACHINE at the key listing SQL Server instance names. Returns True
    ''' only when it holds a value named SQLEXPRESS, compared without regard to case. A missing key,
    ''' no such value or any registry error all give False.
    ''' </summary>
    Public Function VerificarSeEServidor() As Boolean
        Try
            Dim keyPath As String = "SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL"

            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyPath)
                If key IsNot Nothing Then
                    For Each valueName As String In key.GetValueNames()
                        If valueName.Equals("SQLEXPRESS", StringComparison.InvariantCultureIgnoreCase) Then
                            Return True
                        End If
                    Next
                End If
            End Using
        Catch ex As Exception
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Streams used by Descompar_arquiso_gz. They are kept at class level and replaced on each
    ''' call, so two decompressions must never overlap.
    ''' </summary>
    Dim streamFonte As System.IO.FileStream
    Dim streamDestino As IO.FileStream
    Dim streamCompactado As GZipStream
    Dim streamDescompactado As GZipStream
    ''' <summary>
    ''' Starts Suporte002.exe from the main program folder. If the start throws, for example because
    ''' the file is missing, a message is shown instead.
    ''' </summary>
    Private Sub MetroLabel2_Click(sender As Object, e As EventArgs)

        Try
            Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Suporte002.exe")

        Catch ex As Exception

            MsgBox("Não foi possível encontrar o arquivo de Suporte")

        End Try


    End Sub

    ''' <summary>
    ''' Starts MatarProcessos.exe from the main program folder, or shows a message if Process.Start
    ''' throws.
    ''' </summary>
    Private Sub MetroLabel3_Click(sender As Object, e As EventArgs)

        Try
            Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\MatarProcessos.exe")

        Catch ex As Exception

            MsgBox("Não foi possível encontrar o arquivo de encerrar processos")

        End Try


    End Sub

    ''' <summary>
    ''' Opens a web address in one browser executable. If starting it throws, it retries with a
    ''' second browser. An error from that second attempt is not caught.
    ''' </summary>
    Private Sub MetroLabel4_Click(sender As Object, e As EventArgs)

        Try
            Process.Start("Chrome.exe", "www.arildosistemas.com.br")

        Catch ex As Exception
            Process.Start("iexplore.exe", "www.arildosistemas.com.br")

        End Try

    End Sub

    Public Function LER_VER_DESKTOP() As Boolean

        Return Nothing

    End Function

    Public Function GravarVersaoERP(VERSAO_ERP_WEB As String) As Boolean


        Return Nothing

    End Function

    Private Sub MetroLabel3_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroLabel2_Click_1(sender As Object, e As EventArgs)

    End Sub


    Private Sub PictureBox4_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Creates the folder and any missing parents. It is skipped only when a file, not a folder,
    ''' already exists at that path. Directory.CreateDirectory does nothing for a folder that
    ''' already exists. Returns Nothing.
    ''' </summary>
    Public Function Confirmar_ou_criarPasta(Caminho As String)

        If Not File.Exists(Caminho) Then
            Directory.CreateDirectory(Caminho)
        End If

        Return Nothing

    End Function

    Private Sub Label2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroLabel4_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label2_Click_1(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

End Class
