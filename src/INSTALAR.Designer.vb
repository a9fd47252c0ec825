<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class INSTALAR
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(INSTALAR))
        Me.MetroButton3 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton4 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton5 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton6 = New MetroFramework.Controls.MetroButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.legenda_arquivo = New MetroFramework.Controls.MetroLabel()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Colecao_empresa = New System.Windows.Forms.DataGridView()
        Me.pgbarDownload = New MetroFramework.Controls.MetroProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbl_legenda_extrai = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Colecao_empresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MetroButton3
        '
        Me.MetroButton3.BackColor = System.Drawing.Color.Silver
        Me.MetroButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton3.Location = New System.Drawing.Point(496, 170)
        Me.MetroButton3.Name = "MetroButton3"
        Me.MetroButton3.Size = New System.Drawing.Size(10, 10)
        Me.MetroButton3.TabIndex = 4
        Me.MetroButton3.UseCustomBackColor = True
        Me.MetroButton3.UseSelectable = True
        Me.MetroButton3.Visible = False
        '
        'MetroButton4
        '
        Me.MetroButton4.BackColor = System.Drawing.Color.Silver
        Me.MetroButton4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton4.Location = New System.Drawing.Point(535, 238)
        Me.MetroButton4.Name = "MetroButton4"
        Me.MetroButton4.Size = New System.Drawing.Size(10, 34)
        Me.MetroButton4.TabIndex = 8
        Me.MetroButton4.UseCustomBackColor = True
        Me.MetroButton4.UseSelectable = True
        Me.MetroButton4.Visible = False
        '
        'MetroButton5
        '
        Me.MetroButton5.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton5.FontSize = MetroFramework.MetroButtonSize.Tall
        Me.MetroButton5.ForeColor = System.Drawing.Color.White
        Me.MetroButton5.Location = New System.Drawing.Point(519, 238)
        Me.MetroButton5.Name = "MetroButton5"
        Me.MetroButton5.Size = New System.Drawing.Size(42, 37)
        Me.MetroButton5.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton5.TabIndex = 10
        Me.MetroButton5.Text = "Instalar"
        Me.MetroButton5.UseCustomForeColor = True
        Me.MetroButton5.UseSelectable = True
        Me.MetroButton5.UseStyleColors = True
        '
        'MetroButton6
        '
        Me.MetroButton6.BackColor = System.Drawing.Color.Silver
        Me.MetroButton6.Location = New System.Drawing.Point(534, 238)
        Me.MetroButton6.Name = "MetroButton6"
        Me.MetroButton6.Size = New System.Drawing.Size(27, 48)
        Me.MetroButton6.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton6.TabIndex = 11
        Me.MetroButton6.Text = "Cancelar"
        Me.MetroButton6.UseCustomBackColor = True
        Me.MetroButton6.UseCustomForeColor = True
        Me.MetroButton6.UseSelectable = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.DataGridView1.Location = New System.Drawing.Point(551, 239)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(10, 10)
        Me.DataGridView1.TabIndex = 60
        Me.DataGridView1.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'legenda_arquivo
        '
        Me.legenda_arquivo.FontSize = MetroFramework.MetroLabelSize.Small
        Me.legenda_arquivo.Location = New System.Drawing.Point(459, 183)
        Me.legenda_arquivo.Name = "legenda_arquivo"
        Me.legenda_arquivo.Size = New System.Drawing.Size(41, 24)
        Me.legenda_arquivo.TabIndex = 345345748
        Me.legenda_arquivo.Text = "."
        Me.legenda_arquivo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.legenda_arquivo.UseCustomBackColor = True
        Me.legenda_arquivo.UseCustomForeColor = True
        Me.legenda_arquivo.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(474, 170)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(10, 10)
        Me.RichTextBox1.TabIndex = 345345758
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        Me.RichTextBox1.Visible = False
        '
        'Colecao_empresa
        '
        Me.Colecao_empresa.AllowUserToAddRows = False
        Me.Colecao_empresa.AllowUserToDeleteRows = False
        Me.Colecao_empresa.AllowUserToResizeColumns = False
        Me.Colecao_empresa.AllowUserToResizeRows = False
        Me.Colecao_empresa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Colecao_empresa.Location = New System.Drawing.Point(474, 170)
        Me.Colecao_empresa.Name = "Colecao_empresa"
        Me.Colecao_empresa.Size = New System.Drawing.Size(10, 10)
        Me.Colecao_empresa.TabIndex = 345345759
        Me.Colecao_empresa.Visible = False
        '
        'pgbarDownload
        '
        Me.pgbarDownload.Location = New System.Drawing.Point(36, 562)
        Me.pgbarDownload.Name = "pgbarDownload"
        Me.pgbarDownload.Size = New System.Drawing.Size(1179, 79)
        Me.pgbarDownload.TabIndex = 345345770
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1217, 684)
        Me.Label2.TabIndex = 545346253
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(367, 127)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(848, 441)
        Me.PictureBox1.TabIndex = 545346258
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.Font = New System.Drawing.Font("Century Gothic", 40.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(222, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(980, 66)
        Me.Label5.TabIndex = 545347083
        Me.Label5.Text = "Atualização"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label14.Font = New System.Drawing.Font("Century Gothic", 14.0!)
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(232, 107)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(354, 73)
        Me.Label14.TabIndex = 545347084
        Me.Label14.Text = "Allerel Sistemas Gestor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Versão 2023"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_legenda_extrai
        '
        Me.lbl_legenda_extrai.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.lbl_legenda_extrai.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_legenda_extrai.Font = New System.Drawing.Font("Century Gothic", 18.0!)
        Me.lbl_legenda_extrai.ForeColor = System.Drawing.Color.White
        Me.lbl_legenda_extrai.Location = New System.Drawing.Point(149, 525)
        Me.lbl_legenda_extrai.Name = "lbl_legenda_extrai"
        Me.lbl_legenda_extrai.Size = New System.Drawing.Size(1066, 34)
        Me.lbl_legenda_extrai.TabIndex = 545347085
        Me.lbl_legenda_extrai.Text = "Iniciando..."
        Me.lbl_legenda_extrai.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 18.0!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(31, 527)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 30)
        Me.Label1.TabIndex = 545347086
        Me.Label1.Text = "Arquivo:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.PictureBox10.BackgroundImage = CType(resources.GetObject("PictureBox10.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox10.Location = New System.Drawing.Point(23, 21)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(171, 174)
        Me.PictureBox10.TabIndex = 545347087
        Me.PictureBox10.TabStop = False
        '
        'INSTALAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1229, 682)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_legenda_extrai)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.pgbarDownload)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Colecao_empresa)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.MetroButton6)
        Me.Controls.Add(Me.legenda_arquivo)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.MetroButton5)
        Me.Controls.Add(Me.MetroButton4)
        Me.Controls.Add(Me.MetroButton3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "INSTALAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Colecao_empresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MetroButton3 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton4 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton5 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroButton6 As MetroFramework.Controls.MetroButton
    Friend WithEvents MetroLabel6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents legenda_arquivo As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Colecao_empresa As DataGridView
    Friend WithEvents pgbarDownload As MetroFramework.Controls.MetroProgressBar
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lbl_legenda_extrai As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox10 As PictureBox
End Class
