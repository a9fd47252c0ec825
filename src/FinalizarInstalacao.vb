Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.DirectoryServices.ActiveDirectory
Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.ServiceProcess
Imports Ionic.Zip
Imports Microsoft.SqlServer.Management.Smo.Wmi
Imports Microsoft.Win32
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FinalizarInstalacao
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents btn_marcar_sqlserver_2022 As MetroFramework.Controls.MetroButton
    Friend WithEvents txt_nome_fantasia As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents lbl_legenda_mostrar As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents btn_concluir_instalacao As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Presses in a button column raise the grid's CellContentClick event, not a Click event on the
    ''' column.
    ''' </summary>
    Friend WithEvents Column8 As DataGridViewButtonColumn
    Friend WithEvents MetroButton2 As MetroFramework.Controls.MetroButton
    Friend WithEvents pic_desmarcado As MetroFramework.Controls.MetroButton
    Friend WithEvents pic_marcado As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton4 As MetroFramework.Controls.MetroButton

    Dim Computador_servidor As Boolean
    Dim pacote_isntalado As Boolean
    Dim Sqlserver_instalacao_completa As Boolean
    Dim CONTA As Integer = 0

#Region "code"
    ''' <summary>
    ''' NetShareAdd returns 0 on success and a Win32 or network error code otherwise. The buffer
    ''' must point to a share-info structure whose layout matches the level argument. When the
    ''' result is ERROR_INVALID_PARAMETER, parm_err receives the index of the offending member.
    ''' Passing Nothing as servername creates the share on the local computer.
    ''' </summary>
    <DllImport("Netapi32.dll", EntryPoint:="NetShareAdd")>
    Private Shared Function NetShareAdd(
        ByVal servername As String,
        ByVal level As Integer,
        ByVal buf As IntPtr,
        ByRef parm_err As Integer) As Integer
    End Function

    ''' <summary>
    ''' These values must match the Win32 definitions, so they cannot be renumbered.
    ''' PrivilegeEnabled is SE_PRIVILEGE_ENABLED (0x2), and it goes in the attributes of the
    ''' privilege being switched on.
    ''' </summary>
    Const PrivilegeEnabled As Integer = 2
    ''' <summary>
    ''' TokenQuery (0x8) and AdjustPrivileges (0x20) are combined with Or when the token is opened,
    ''' for example 8 Or 32 = 40. Without AdjustPrivileges, AdjustTokenPrivileges fails with access
    ''' denied.
    ''' </summary>
    Const TokenQuery As Integer = 8
    Const AdjustPrivileges As Integer = 32
    ''' <summary>
    ''' This is the system name that LookupPrivilegeValue turns into a LUID. The privilege must be
    ''' enabled in the process token before Windows accepts a shutdown or restart request from this
    ''' process.
    ''' </summary>
    Const ShutdownPrivilege As String = "SeShutdownPrivilege"

    ' <Summary>
    '   The GetCurrentProcess function retrieves a pseudo handle
    '   for the current process.
    ' </Summary>
    ' <Returns>
    '   <para>If the function succeeds, the return value is
    '   a pseudo handle to the current process.
    ' </returns>
    <DllImport("kernel32.dll", EntryPoint:="GetCurrentProcess")>
    Friend Shared Function GetCurrentProcess() As IntPtr
    End Function

    '<Summary>
    '  The OpenProcessToken function opens the access token 
    '  associated with a process.
    '</Summary>
    '<Returns>
    '  <para>
    '    If the function succeeds, the return value is nonzero.
    '  </para>
    '  <para>
    '    If the function fails, the return value is zero. To get
    '    extended error information, call Marshal.GetLastWin32Error.
    '  </para>
    '</returns>
    Friend Declare Function OpenProcessToken Lib "advapi32.dll" (
       ByVal processHandle As IntPtr,
       ByVal desiredAccess As Integer,
       ByRef tokenHandle As IntPtr) As Integer

    '<Summary>
    '  The LookupPrivilegeValue function retrieves the LUID used on a specified 
    '  system to locally represent the specified privilege name.
    '</Summary>
    '<Returns>
    '  <para>
    '    If the function succeeds, the return value is nonzero.
    '  </para>
    '  <para>
    '    If the function fails, the return value is zero.
    '  </para>
    '</returns>
    Friend Declare Function LookupPrivilegeValue Lib "advapi32.dll" (
        ByVal systemName As String,
        ByVal name As String,
        ByRef luid As Long) As Integer

    '<Summary>
    '  The AdjustTokenPrivileges function enables or disables privileges 
    '  in the specified access token. Enabling or disabling privileges in 
    '  an access token requires TOKEN_ADJUST_PRIVILEGES access.
    '</Summary>
    '<Returns>
    '  <para>
    '    If the function succeeds, the return value is nonzero.
    '  </para>
    '  <para>
    '    If the function fails, the return value is zero.
    '  </para>
    '</returns>
    Friend Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (
        ByVal tokenHandle As IntPtr,
        ByVal disableAllPrivileges As Boolean,
        ByRef newState As TokenPrivileges,
        ByVal bufferLength As Integer,
        ByVal previousState As IntPtr,
        ByVal length As IntPtr) As Integer

    ''' <summary>
    ''' TOKEN_PRIVILEGES com um único LUID_AND_ATTRIBUTES: PrivilegeCount, o LUID de 8 bytes e os
    ''' atributos, alinhados em 4 bytes como no Win32.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=4)>
    Friend Structure TokenPrivileges
        Public PrivilegeCount As Integer
        Public Luid As Long
        Public Attributes As Integer
    End Structure

    ''' <summary>
    ''' Liga SeShutdownPrivilege no token do processo, para que o Windows aceite parar e reiniciar.
    ''' </summary>
    Public Sub ElevarPrevilegios()
        Dim tokenHandle As IntPtr
        Dim privilegios As New TokenPrivileges With {.PrivilegeCount = 1, .Attributes = PrivilegeEnabled}
        OpenProcessToken(GetCurrentProcess(), TokenQuery Or AdjustPrivileges, tokenHandle)
        LookupPrivilegeValue(Nothing, ShutdownPrivilege, privilegios.Luid)
        AdjustTokenPrivileges(tokenHandle, False, privilegios, 0, IntPtr.Zero, IntPtr.Zero)
    End Sub
#End Region

    ''' <summary>
    ''' InitializeComponent creates every control declared above. Until it runs, all those fields
    ''' are Nothing, so nothing may touch them earlier in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form release its handle even if disposing the component
        ' container throws.
        Try
            ' disposing is False when the call comes from the finalizer. Other managed objects may
            ' already be collected then, so components is only released on an explicit Dispose.
            ' components stays Nothing when the designer added no component that needs it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
