' Creates Windows shortcuts for the three executables in the
' C:\Allerel_Sistemas\Allerel_SistemasGESTOR folder in two ways: shared methods that use the typed
' WSH interop and take a special-folder name, and instance functions that use a late-bound
' Wscript.Shell, always write to the current user's desktop and report success. The form also
' resets two button images on load, styles MetroGrid1, and has a tile that deletes every row of
' TB_CN and then empties the grid.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.IO
Imports IWshRuntimeLibrary
Imports System.Drawing
Imports System.ComponentModel
Partial Public Class FinalizarInstalacao
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Gives read and write access to the Computador_servidor value with no checks, so a set is
    ''' visible at once through either name.
    ''' </summary>
    Public Property Computador_servidor1 As Boolean
        Get
            Return Computador_servidor
        End Get
        Set(value As Boolean)
            Computador_servidor = value
        End Set
    End Property


    ''' <summary>
    ''' On every load, both buttons get the image of pic_desmarcado, so they start in the unmarked
    ''' look however they were left.
    ''' </summary>
    Private Sub FinalizarInstalacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'esse objto faz parte do load
        'reabre formato original
        MetroButton2.BackgroundImage = pic_desmarcado.BackgroundImage
        MetroButton4.BackgroundImage = pic_desmarcado.BackgroundImage
        'reabre formato original
    End Sub
    Public Shared Sub CriarAtalho_ERP(ByVal destination As String)

        Dim wsh As New WshShell
        Dim shortcut As IWshShortcut
        ' destination is a WSH special-folder name such as "Desktop". The .lnk name is fixed, so a
        ' second call for the same folder overwrites the earlier shortcut instead of adding one.
        Dim linkPath As String = System.IO.Path.Combine(CStr(wsh.SpecialFolders.Item(destination)), "Allerel_SistemasGESTOR.lnk")
        shortcut = CType(wsh.CreateShortcut(linkPath), IWshRuntimeLibrary.IWshShortcut)
        ' Path.Combine returns its second argument alone when that argument is rooted, so the
        ' System folder path is dropped and the target is always the absolute C:\ path.
        shortcut.TargetPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR.exe")
        ' Sets the start folder to the user's Documents folder, unlike criar_atalho_erp, which
        ' uses the install folder.
        shortcut.WorkingDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        shortcut.Description = "Allerel_Sistemas GESTOR"
        ' A WSH window style of 3 opens the program maximized.
        shortcut.WindowStyle = 3
        shortcut.IconLocation = "Allerel_SistemasGESTOR.exe,0"
        shortcut.Save()
    End Sub
    Public Shared Sub CriarAtalho_NFCE(ByVal destination As String)

        Dim wsh As New WshShell
        Dim shortcut As IWshShortcut
        Dim linkPath As String = System.IO.Path.Combine(CStr(wsh.SpecialFolders.Item(destination)), "Allerel_SistemasGESTOR_NFCE.lnk")
        shortcut = CType(wsh.CreateShortcut(linkPath), IWshRuntimeLibrary.IWshShortcut)
        ' As in CriarAtalho_ERP, the rooted second path wins, so the target is the NFCE executable
        ' under C:\.
        shortcut.TargetPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR_NFCE.exe")
        shortcut.WorkingDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        shortcut.Description = "CUPOM FISCAL"
        shortcut.WindowStyle = 3
        shortcut.IconLocation = "Allerel_SistemasGESTOR_NFCE.exe,0"
        shortcut.Save()
    End Sub
    Public Shared Sub CriarAtalho_PDF_NF(ByVal destination As String)
        Dim wsh As New WshShell
        Dim shortcut As IWshShortcut
        Dim linkPath As String = System.IO.Path.Combine(CStr(wsh.SpecialFolders.Item(destination)), "Allerel_SistemasGESTOR_DAV.lnk")
        shortcut = CType(wsh.CreateShortcut(linkPath), IWshRuntimeLibrary.IWshShortcut)
        ' The same rule applies here, so the target is the DAV executable under C:\.
        shortcut.TargetPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR_DAV.exe")
        shortcut.WorkingDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        shortcut.Description = "PDV PRE-VENDAS"
        shortcut.WindowStyle = 3
        shortcut.IconLocation = "Allerel_SistemasGESTOR_DAV.exe,0"
        shortcut.Save()
    End Sub
    ''' <summary>
    ''' Styles the header, cell, selection and row-header cells of MetroGrid1 in blue and white with
    ''' 12-point Times New Roman. It then turns on wrapping and row auto-sizing, so long text breaks
    ''' across lines and each row grows to fit. It returns Nothing.
    ''' </summary>
    Public Function QuebrarLinha()
        With Me.MetroGrid1
            With .ColumnHeadersDefaultCellStyle 'estilo cabeçalho colunas.
                .BackColor = MetroFramework.MetroColors.Blue
                .ForeColor = MetroFramework.MetroColors.White
                .Font = New Font("Times New Roman", 12, FontStyle.Regular)
            End With
            With .DefaultCellStyle 'estiolo cor/fore e font das colunas e linhas
                .BackColor = MetroFramework.MetroColors.White
                .ForeColor = MetroFramework.MetroColors.Black
                .Font = New Font("Times New Roman", 12, FontStyle.Regular)
            End With
            With .DefaultCellStyle 'estilo cor da linha quando selecionada
                .SelectionBackColor = MetroFramework.MetroColors.Blue
                .SelectionForeColor = MetroFramework.MetroColors.White
                .Font = New Font("Times New Roman", 12, FontStyle.Regular)
            End With
            With Me.MetroGrid1.RowHeadersDefaultCellStyle
                .BackColor = Color.White
                .ForeColor = Color.Blue
                .Font = New Font("Times New Roman", 12, FontStyle.Regular)
            End With
            ' Any error from setting the sizing or wrap mode is ignored, so the colour and font
            ' settings above remain in place either way.
            Try
                Me.MetroGrid1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                Me.MetroGrid1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Catch ex As Exception
            End Try
        End With

    End Function
    ''' <summary>
    ''' Opens a connection from GetConnection_sa("Conec_sql") and deletes every row of TB_CN with no
    ''' filter. It returns True once the delete runs. On any failure it shows the error text in a
    ''' message box and returns False.
    ''' </summary>
    Public Function Zerar() As Boolean
        Try
            Dim conexao As SqlConnection = GetConnection_sa("Conec_sql")

            conexao.Open()
            Dim comando As SqlCommand = New SqlCommand()
            comando.CommandText = "DELETE  FROM TB_CN"
            comando.CommandType = CommandType.Text
            comando.Connection = conexao
            comando.ExecuteNonQuery()
            conexao.Close()



            Return True
        Catch ex As Exception
            MsgBox("Não foi possível Criar o Arquivo de Congiuração. Erro: " & ex.Message)
            Return False
        End Try
    End Function

    Private Sub MetroTile5_Click(sender As Object, e As EventArgs) Handles MetroTile5.Click
        ' The grid is cleared only after the delete succeeds, so the screen still shows the rows
        ' when the table could not be emptied.
        If Zerar() Then

            Me.MetroGrid1.Rows.Clear()
            Me.MetroGrid1.Refresh()


        End If
    End Sub

    Private Sub MetroTile2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroTile1_Click(sender As Object, e As EventArgs)

    End Sub
    Public Function criar_atalho_erp() As Boolean
        Try
            Dim wsh
            Dim strDir As String
            wsh = CreateObject("Wscript.Shell")
            ' The desktop path is built as %USERPROFILE%\Desktop. Any exception, such as a missing
            ' Desktop folder, falls through to the Catch and gives False without a message.
            strDir = wsh.ExpandEnvironmentStrings("%USERPROFILE%")

            Dim objShortcut = wsh.CreateShortcut(strDir & "\Desktop\Allerel Sistemas GESTOR.lnk")
            objShortcut.TargetPath = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR.exe"
            objShortcut.Description = "Tootip do atalho"
            ' The working directory is the install folder itself, so relative files resolve next
            ' to the executable.
            objShortcut.WorkingDirectory = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR"
            objShortcut.Save()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function criar_atalho_NFCe() As Boolean
        Try
            Dim wsh
            Dim strDir As String
            wsh = CreateObject("Wscript.Shell")
            strDir = wsh.ExpandEnvironmentStrings("%USERPROFILE%")

            ' The link is named "Cupom Fiscal.lnk", which differs from the name CriarAtalho_NFCE
            ' uses. Both shortcuts can therefore sit on the same desktop.
            Dim objShortcut = wsh.CreateShortcut(strDir & "\Desktop\Cupom Fiscal.lnk")
            objShortcut.TargetPath = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR_NFCE.exe"
            objShortcut.Description = "Tootip do atalho"
            objShortcut.WorkingDirectory = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR"
            objShortcut.Save()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function criar_atalho_dav_pdf() As Boolean
        Try
            Dim wsh
            Dim strDir As String
            wsh = CreateObject("Wscript.Shell")
            strDir = wsh.ExpandEnvironmentStrings("%USERPROFILE%")

            ' The link is named "Dav PDV.lnk", which is separate from the
            ' Allerel_SistemasGESTOR_DAV.lnk made by CriarAtalho_PDF_NF.
            Dim objShortcut = wsh.CreateShortcut(strDir & "\Desktop\Dav PDV.lnk")
            objShortcut.TargetPath = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR_DAV.exe"
            objShortcut.Description = "Tootip do atalho"
            objShortcut.WorkingDirectory = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR"
            objShortcut.Save()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
