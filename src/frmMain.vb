' Holds the main form's shared state: two WebClient instances, start times and byte counters for
' transfers, FTP connection settings, Boolean flags (several exposed as public properties) and a
' context menu with "Atualizar" and "Sair" items.
Imports System.Net
Imports System.Threading
Imports Update.Funcoes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "DECLARAÇÃO DE VARIAVEIS"
    ''' <summary>
    ''' WebConnection is created with the form, but webClient stays Nothing until assigned; both
    ''' being WithEvents lets Handles clauses attach to their events.
    ''' </summary>
    Private WithEvents WebConnection As New WebClient
    Dim webConnectionStartTime As DateTime
    Private totalBytesToReceive As Long
    Private WithEvents webClient As WebClient
    Dim downloadStartTime As DateTime
    Dim bytesReceived As Long
    Dim fileSize As Long
    Dim Nome_do_backup As String
    Dim ServerName_ftp As String
    Dim Username_ftp As String
    Dim Password_ftp As String
    Dim FtpPort_ftp As String
    Dim Banco_de_dados As Boolean
    Dim conect_inr As Boolean
    Public Property Completou_donload_arroba_banco As Boolean
    Dim Nova_Instalacao As Boolean
    Public Property avancaraposterminal As Boolean
    Public Property BaixouTxtERP As Boolean
    ''' <summary>
    ''' Only this flag starts True; every other Boolean here starts False.
    ''' </summary>
    Public Property _Atualizacao_Concluida As Boolean = True
    Public Property instalarServidor As Boolean
    ''' <summary>
    ''' Seven entries, indexed 0 to 6.
    ''' </summary>
    Public mostrarAlertas() As String = {"Alerta1", "Alerta2", "Alerta3", "Alerta4", "Alerta5", "Alerta6", "Alerta7"}
    Dim ATUALIZAR_ATUALIZADOR As Boolean
    ''' <summary>
    ''' Reads and writes the private field above, so both names share one value.
    ''' </summary>
    Public Property ATUALIZAR_ATUALIZADOR_ As Boolean
        Get
            Return ATUALIZAR_ATUALIZADOR
        End Get
        Set(value As Boolean)
            ATUALIZAR_ATUALIZADOR = value
        End Set
    End Property

    Public menu_contexto As New ContextMenu
    Public WithEvents Atualizar_Sistema As New MenuItem("Atualizar")
    Public WithEvents sai_app As New MenuItem("Sair")
#End Region

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' VB runs the field initializers above before this body, so the WebClient, menu items and
    ''' array exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


    End Sub

End Class
