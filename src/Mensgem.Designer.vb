<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mensgem
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButaoSim = New MetroFramework.Controls.MetroButton()
        Me.Texto = New MetroFramework.Controls.MetroLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'ButaoSim
        '
        Me.ButaoSim.Location = New System.Drawing.Point(341, 95)
        Me.ButaoSim.Name = "ButaoSim"
        Me.ButaoSim.Size = New System.Drawing.Size(111, 68)
        Me.ButaoSim.TabIndex = 1
        Me.ButaoSim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButaoSim.Theme = MetroFramework.MetroThemeStyle.Light
        Me.ButaoSim.UseSelectable = True
        '
        'Texto
        '
        Me.Texto.FontSize = MetroFramework.MetroLabelSize.Tall
        Me.Texto.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.Texto.Location = New System.Drawing.Point(27, 65)
        Me.Texto.Name = "Texto"
        Me.Texto.Size = New System.Drawing.Size(708, 304)
        Me.Texto.TabIndex = 2
        Me.Texto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Texto.WrapToLine = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(27, 384)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(162, 40)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(763, 37)
        Me.Panel1.TabIndex = 4
        '
        'Mensgem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(761, 445)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Texto)
        Me.Controls.Add(Me.ButaoSim)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Mensgem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButaoSim As MetroFramework.Controls.MetroButton
    Friend WithEvents Texto As MetroFramework.Controls.MetroLabel
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel1 As Panel
End Class
