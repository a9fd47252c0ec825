' Stand-in for the MetroFramework WinForms library (not served): its enums, MetroColors and the
' look (accent colours, theme colours, fonts) that the controls in MetroControls.vb take from them.
Namespace MetroFramework

    ''' <summary>
    ''' Holds five styles, unlike MetroFramework, whose MetroColorStyle also has Default, Black,
    ''' Silver, Green, Lime, Teal and more. Member values therefore differ as well: Blue is 0 here.
    ''' </summary>
    Public Enum MetroColorStyle
        Blue
        Purple
        White
        Orange
        Magenta
    End Enum

    ''' <summary>
    ''' Has no Default member, unlike MetroFramework, whose MetroThemeStyle starts with Default, so
    ''' Light is 0 here.
    ''' </summary>
    Public Enum MetroThemeStyle
        Light
        Dark
    End Enum

    Public Enum MetroButtonSize
        Small
        Medium
        Tall
    End Enum

    Public Enum MetroButtonWeight
        Light
        Regular
        Bold
    End Enum

    Public Enum MetroLabelSize
        Small
        Medium
        Tall
    End Enum

    Public Enum MetroLabelWeight
        Light
        Regular
        Bold
    End Enum

    Public Enum MetroCheckBoxSize
        Small
        Medium
        Tall
    End Enum

    Public Enum MetroCheckBoxWeight
        Light
        Regular
        Bold
    End Enum

    Public Enum MetroTextBoxSize
        Small
        Medium
        Tall
    End Enum

    Public Enum MetroTileTextSize
        Small
        Medium
        Tall
    End Enum

    Public Enum MetroTileTextWeight
        Light
        Regular
        Bold
    End Enum

    Public NotInheritable Class MetroColors
        Public Shared ReadOnly Property Black As Color = Color.Black
        Public Shared ReadOnly Property White As Color = Color.White
        Public Shared ReadOnly Property Silver As Color = Color.Silver
        Public Shared ReadOnly Property Blue As Color = Color.FromArgb(0, 120, 215)
        Public Shared ReadOnly Property Purple As Color = Color.FromArgb(120, 60, 150)
    End Class

    ' The colours and fonts the controls use where the form does not set its own.
    Friend Module MetroLook
        Private ReadOnly fonts As New Dictionary(Of Integer, Font)

        Function StyleColor(style As MetroColorStyle) As Color
            Select Case style
                Case MetroColorStyle.Purple : Return MetroColors.Purple
                Case MetroColorStyle.White : Return MetroColors.White
                Case MetroColorStyle.Orange : Return Color.FromArgb(240, 120, 30)
                Case MetroColorStyle.Magenta : Return Color.FromArgb(220, 0, 140)
                Case Else : Return MetroColors.Blue
            End Select
        End Function

        Function ThemeBack(theme As MetroThemeStyle) As Color
            Return If(theme = MetroThemeStyle.Dark, Color.FromArgb(17, 17, 17), Color.White)
        End Function

        Function ThemeFore(theme As MetroThemeStyle) As Color
            Return If(theme = MetroThemeStyle.Dark, Color.Gainsboro, Color.Black)
        End Function

        ' size: 0 small, 1 medium, 2 tall; weight: 0 light, 1 regular, 2 bold (the enums' order).
        Function MetroFont(size As Integer, weight As Integer) As Font
            Dim key = size * 3 + weight
            SyncLock fonts
                If Not fonts.ContainsKey(key) Then
                    fonts(key) = New Font("Segoe UI", {12.0F, 14.0F, 18.0F}(size),
                        If(weight = 2, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel)
                End If
                Return fonts(key)
            End SyncLock
        End Function
    End Module

End Namespace
