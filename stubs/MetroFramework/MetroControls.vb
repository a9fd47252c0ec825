' Stand-in for the MetroFramework WinForms library (not served): its controls as subclasses of the
' WinForms ones, with the members the designers set. Back and fore colours follow Theme/Style unless
' UseCustomBackColor/UseCustomForeColor keep the ones set; FontSize/FontWeight pick the font.
Namespace MetroFramework.Controls

    Public Class MetroButton
        Inherits Button
        Private _size As MetroButtonSize = MetroButtonSize.Small
        Private _weight As MetroButtonWeight = MetroButtonWeight.Regular
        Private _selectable As Boolean = True
        Public Property Style As MetroColorStyle = MetroColorStyle.Blue
        Public Property Theme As MetroThemeStyle = MetroThemeStyle.Light
        Public Property UseCustomBackColor As Boolean
        Public Property UseCustomForeColor As Boolean
        ' Text in the accent colour (when the fore colour is not custom).
        Public Property UseStyleColors As Boolean

        ''' <summary>
        ''' Unlike MetroFramework, whose MetroButton paints itself in the theme colours, this stub
        ''' leaves drawing to WinForms as a flat button with a silver border.
        ''' </summary>
        Public Sub New()
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderColor = Color.Silver
        End Sub

        Public Property FontSize As MetroButtonSize
            Get
                Return _size
            End Get
            Set(value As MetroButtonSize)
                _size = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property FontWeight As MetroButtonWeight
            Get
                Return _weight
            End Get
            Set(value As MetroButtonWeight)
                _weight = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property UseSelectable As Boolean
            Get
                Return _selectable
            End Get
            Set(value As Boolean)
                _selectable = value : SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property

        Public Overrides Property Font As Font
            Get
                Return MetroFont(_size, _weight)
            End Get
            Set(value As Font)
                MyBase.Font = value
            End Set
        End Property

        Public Overrides Property BackColor As Color
            Get
                If UseCustomBackColor Then Return MyBase.BackColor
                Return If(Theme = MetroThemeStyle.Dark, Color.FromArgb(51, 51, 51), Color.Gainsboro)
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                If UseCustomForeColor Then Return MyBase.ForeColor
                Return If(UseStyleColors, StyleColor(Style), ThemeFore(Theme))
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property
    End Class

    ' A flat button in the accent colour whose TileImage is drawn at TileImageAlign when UseTileImage.
    Public Class MetroTile
        Inherits Button
        Private _image As Image
        Private _imageAlign As ContentAlignment = ContentAlignment.TopLeft
        Private _useImage As Boolean
        Private _size As MetroTileTextSize = MetroTileTextSize.Medium
        Private _weight As MetroTileTextWeight = MetroTileTextWeight.Regular
        Private _selectable As Boolean = True
        Private _active As Control
        Public Property Style As MetroColorStyle = MetroColorStyle.Blue
        Public Property UseCustomBackColor As Boolean
        Public Property UseCustomForeColor As Boolean
        Public Property UseStyleColors As Boolean

        ''' <summary>
        ''' Unlike MetroFramework, whose MetroTile paints itself, this stub leaves the tile and its
        ''' text to WinForms as a flat, borderless button.
        ''' </summary>
        Public Sub New()
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = 0
        End Sub

        Private Sub ShowImage()
            Image = If(_useImage, _image, Nothing)
            ImageAlign = _imageAlign
        End Sub

        Public Property TileImage As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value : ShowImage()
            End Set
        End Property

        Public Property TileImageAlign As ContentAlignment
            Get
                Return _imageAlign
            End Get
            Set(value As ContentAlignment)
                _imageAlign = value : ShowImage()
            End Set
        End Property

        Public Property UseTileImage As Boolean
            Get
                Return _useImage
            End Get
            Set(value As Boolean)
                _useImage = value : ShowImage()
            End Set
        End Property

        Public Property TileTextFontSize As MetroTileTextSize
            Get
                Return _size
            End Get
            Set(value As MetroTileTextSize)
                _size = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property TileTextFontWeight As MetroTileTextWeight
            Get
                Return _weight
            End Get
            Set(value As MetroTileTextWeight)
                _weight = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property UseSelectable As Boolean
            Get
                Return _selectable
            End Get
            Set(value As Boolean)
                _selectable = value : SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property

        ' A control shown inside the tile.
        Public Property ActiveControl As Control
            Get
                Return _active
            End Get
            Set(value As Control)
                If _active IsNot Nothing Then Controls.Remove(_active)
                _active = value
                If value IsNot Nothing Then Controls.Add(value)
            End Set
        End Property

        Public Overrides Property Font As Font
            Get
                Return MetroFont(_size, _weight)
            End Get
            Set(value As Font)
                MyBase.Font = value
            End Set
        End Property

        Public Overrides Property BackColor As Color
            Get
                Return If(UseCustomBackColor, MyBase.BackColor, StyleColor(Style))
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                If UseCustomForeColor Then Return MyBase.ForeColor
                Return If(UseStyleColors, StyleColor(Style), Color.White)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property
    End Class

    Public Class MetroLabel
        Inherits Label
        Private _size As MetroLabelSize = MetroLabelSize.Medium
        Private _weight As MetroLabelWeight = MetroLabelWeight.Regular
        Private _wrap As Boolean
        Public Property Style As MetroColorStyle = MetroColorStyle.Blue
        Public Property Theme As MetroThemeStyle = MetroThemeStyle.Light
        Public Property UseCustomBackColor As Boolean
        Public Property UseCustomForeColor As Boolean
        Public Property UseStyleColors As Boolean

        Public Property FontSize As MetroLabelSize
            Get
                Return _size
            End Get
            Set(value As MetroLabelSize)
                _size = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property FontWeight As MetroLabelWeight
            Get
                Return _weight
            End Get
            Set(value As MetroLabelWeight)
                _weight = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        ' Long text breaks into lines within the label's width, also when it sizes itself.
        Public Property WrapToLine As Boolean
            Get
                Return _wrap
            End Get
            Set(value As Boolean)
                _wrap = value
                MaximumSize = If(value, New Size(Width, 0), Size.Empty)
            End Set
        End Property

        Public Overrides Property Font As Font
            Get
                Return MetroFont(_size, _weight)
            End Get
            Set(value As Font)
                MyBase.Font = value
            End Set
        End Property

        Public Overrides Property BackColor As Color
            Get
                Return If(UseCustomBackColor, MyBase.BackColor, ThemeBack(Theme))
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                If UseCustomForeColor Then Return MyBase.ForeColor
                Return If(UseStyleColors, StyleColor(Style), ThemeFore(Theme))
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property
    End Class

    Public Class MetroPanel
        Inherits Panel
        Public Property Style As MetroColorStyle = MetroColorStyle.Blue
        Public Property Theme As MetroThemeStyle = MetroThemeStyle.Light
        Public Property UseCustomBackColor As Boolean
        Public Property UseCustomForeColor As Boolean
        ' Scroll bar look: bar in the accent colour, highlighted on the wheel, thickness in pixels.
        Public Property HorizontalScrollbarBarColor As Boolean = True
        Public Property HorizontalScrollbarHighlightOnWheel As Boolean
        Public Property HorizontalScrollbarSize As Integer = 10
        Public Property VerticalScrollbarBarColor As Boolean = True
        Public Property VerticalScrollbarHighlightOnWheel As Boolean
        Public Property VerticalScrollbarSize As Integer = 10

        Public Overrides Property BackColor As Color
            Get
                Return If(UseCustomBackColor, MyBase.BackColor, ThemeBack(Theme))
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                Return If(UseCustomForeColor, MyBase.ForeColor, ThemeFore(Theme))
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property
    End Class

    Public Class MetroCheckBox
        Inherits CheckBox
        Private _size As MetroCheckBoxSize = MetroCheckBoxSize.Small
        Private _weight As MetroCheckBoxWeight = MetroCheckBoxWeight.Regular
        Private _selectable As Boolean = True

        Public Property FontSize As MetroCheckBoxSize
            Get
                Return _size
            End Get
            Set(value As MetroCheckBoxSize)
                _size = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property FontWeight As MetroCheckBoxWeight
            Get
                Return _weight
            End Get
            Set(value As MetroCheckBoxWeight)
                _weight = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property UseSelectable As Boolean
            Get
                Return _selectable
            End Get
            Set(value As Boolean)
                _selectable = value : SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property

        Public Overrides Property Font As Font
            Get
                Return MetroFont(_size, _weight)
            End Get
            Set(value As Font)
                MyBase.Font = value
            End Set
        End Property
    End Class

    Public Class MetroRadioButton
        Inherits RadioButton
        Private _size As MetroCheckBoxSize = MetroCheckBoxSize.Small
        Private _selectable As Boolean = True
        Public Property UseCustomForeColor As Boolean

        Public Property FontSize As MetroCheckBoxSize
            Get
                Return _size
            End Get
            Set(value As MetroCheckBoxSize)
                _size = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property UseSelectable As Boolean
            Get
                Return _selectable
            End Get
            Set(value As Boolean)
                _selectable = value : SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property

        Public Overrides Property Font As Font
            Get
                Return MetroFont(_size, 1)
            End Get
            Set(value As Font)
                MyBase.Font = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                Return If(UseCustomForeColor, MyBase.ForeColor, Color.Black)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property
    End Class

    ' A text box whose WaterMark (PromptText) shows in WaterMarkColor/WaterMarkFont while it is empty
    ' and not focused; CustomButton is a button inside it, hidden unless the form shows it.
    Public Class MetroTextBox
        Inherits TextBox
        Private ReadOnly hint As New Label With {.Visible = False, .Cursor = Cursors.IBeam}
        Private _size As MetroTextBoxSize = MetroTextBoxSize.Small
        Private _selectable As Boolean = True
        Public ReadOnly Property CustomButton As New MetroButton With {.Visible = False}
        Public Property Style As MetroColorStyle = MetroColorStyle.Blue
        Public Property UseCustomBackColor As Boolean
        Public Property UseCustomForeColor As Boolean
        ' The icon shown at the right or left end (none is set here).
        Public Property DisplayIcon As Boolean
        Public Property IconRight As Boolean

        Public Sub New()
            Controls.Add(CustomButton)
            Controls.Add(hint)
            AddHandler hint.Click, Sub() Focus()
            WaterMarkColor = Color.Gray
        End Sub

        Public Property PromptText As String
            Get
                Return hint.Text
            End Get
            Set(value As String)
                hint.Text = value : ShowHint()
            End Set
        End Property

        Public Property WaterMark As String
            Get
                Return PromptText
            End Get
            Set(value As String)
                PromptText = value
            End Set
        End Property

        Public Property WaterMarkColor As Color
            Get
                Return hint.ForeColor
            End Get
            Set(value As Color)
                hint.ForeColor = value
            End Set
        End Property

        Public Property WaterMarkFont As Font
            Get
                Return hint.Font
            End Get
            Set(value As Font)
                hint.Font = value
            End Set
        End Property

        Public Property FontSize As MetroTextBoxSize
            Get
                Return _size
            End Get
            Set(value As MetroTextBoxSize)
                _size = value : OnFontChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property UseSelectable As Boolean
            Get
                Return _selectable
            End Get
            Set(value As Boolean)
                _selectable = value : SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property

        Public Overrides Property Font As Font
            Get
                Return MetroFont(_size, 1)
            End Get
            Set(value As Font)
                MyBase.Font = value
            End Set
        End Property

        Public Overrides Property BackColor As Color
            Get
                Return If(UseCustomBackColor, MyBase.BackColor, Color.White)
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                Return If(UseCustomForeColor, MyBase.ForeColor, Color.Black)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property

        Private Sub ShowHint()
            hint.Bounds = New Rectangle(1, 1, Math.Max(0, ClientSize.Width - 2), Math.Max(0, ClientSize.Height - 2))
            hint.BackColor = BackColor
            hint.Visible = TextLength = 0 AndAlso Not Focused AndAlso hint.Text <> ""
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e) : ShowHint()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e) : ShowHint()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e) : ShowHint()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e) : ShowHint()
        End Sub
    End Class

    Public Class MetroGrid
        Inherits DataGridView
        ''' <summary>
        ''' This stub only stores Style and Theme, so the grid keeps the plain DataGridView look;
        ''' MetroFramework's MetroGrid restyles the grid's colours and borders from them.
        ''' </summary>
        Public Property Style As MetroColorStyle = MetroColorStyle.Blue
        Public Property Theme As MetroThemeStyle = MetroThemeStyle.Light
    End Class

    ''' <summary>
    ''' With an empty body, the bar looks and works as a plain WinForms ProgressBar;
    ''' MetroFramework's MetroProgressBar paints the bar itself in the style colour.
    ''' </summary>
    Public Class MetroProgressBar
        Inherits ProgressBar
    End Class

End Namespace
