' Stand-in for the COM type library IWshRuntimeLibrary (Windows Script Host shell): WshShell, which
' CreateObject("Wscript.Shell") also finds by its ProgId, SpecialFolders and IWshShortcut. Save writes
' the shortcut as a plain text file (target, working folder, description) at the path given.
Imports System.Text.RegularExpressions

Namespace IWshRuntimeLibrary

    Public Interface IWshShortcut
        Property TargetPath As String
        Property WorkingDirectory As String
        Property Description As String
        Property IconLocation As String
        Property WindowStyle As Integer
        Sub Save()
    End Interface

    <ComVisible(True), ProgId("Wscript.Shell")>
    Public Class WshShell
        Public ReadOnly Property SpecialFolders As New SpecialFolders(Me)

        ' %NAME% is replaced by the variable's value (names in any case, as on Windows); unknown names stay.
        Public Function ExpandEnvironmentStrings(src As String) As String
            Return Regex.Replace(src, "%([^%]+)%", Function(m) If(FindVariable(m.Groups(1).Value), m.Value))
        End Function

        Private Shared Function FindVariable(name As String) As String
            For Each k As String In Environment.GetEnvironmentVariables().Keys
                If String.Equals(k, name, StringComparison.OrdinalIgnoreCase) Then Return Environment.GetEnvironmentVariable(k)
            Next
            Return Nothing
        End Function

        Public Function CreateShortcut(pathLink As String) As IWshShortcut
            Return New WshShortcut(pathLink)
        End Function
    End Class

    ' The shell's named folders, as Windows places them under the user's and the public profile.
    Public Class SpecialFolders
        Private ReadOnly shell As WshShell
        Private Shared ReadOnly places As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Desktop", "%USERPROFILE%\Desktop"}, {"MyDocuments", "%USERPROFILE%\Documents"},
            {"AllUsersDesktop", "%PUBLIC%\Desktop"},
            {"StartMenu", "%APPDATA%\Microsoft\Windows\Start Menu"},
            {"Programs", "%APPDATA%\Microsoft\Windows\Start Menu\Programs"},
            {"Startup", "%APPDATA%\Microsoft\Windows\Start Menu\Programs\Startup"}}

        Friend Sub New(owner As WshShell)
            shell = owner
        End Sub

        ' An unknown name gives "", as the shell does.
        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                Dim place As String = Nothing
                If Not places.TryGetValue(CStr(index), place) Then Return ""
                Return shell.ExpandEnvironmentStrings(place)
            End Get
        End Property
    End Class

    Public Class WshShortcut
        Implements IWshShortcut
        Public ReadOnly Property FullName As String
        Public Property TargetPath As String = "" Implements IWshShortcut.TargetPath
        Public Property WorkingDirectory As String = "" Implements IWshShortcut.WorkingDirectory
        Public Property Description As String = "" Implements IWshShortcut.Description
        Public Property IconLocation As String = "" Implements IWshShortcut.IconLocation
        Public Property WindowStyle As Integer = 1 Implements IWshShortcut.WindowStyle

        Friend Sub New(pathLink As String)
            FullName = pathLink
        End Sub

        ' Overwrites an existing file; the folder must exist, as on Windows.
        Public Sub Save() Implements IWshShortcut.Save
            File.WriteAllText(FullName, String.Join(Environment.NewLine,
                "TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory, "Description=" & Description,
                "IconLocation=" & IconLocation, "WindowStyle=" & WindowStyle) & Environment.NewLine)
        End Sub
    End Class

End Namespace
