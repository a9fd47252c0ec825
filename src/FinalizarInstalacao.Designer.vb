Partial Class FinalizarInstalacao
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FinalizarInstalacao))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MetroGrid1 = New MetroFramework.Controls.MetroGrid()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Conector = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MetroLabel10 = New MetroFramework.Controls.MetroLabel()
        Me.btn_marcar_sqlserver_2014 = New MetroFramework.Controls.MetroButton()
        Me.MetroLabel11 = New MetroFramework.Controls.MetroLabel()
        Me.btn_marcar_sqlserver_2019 = New MetroFramework.Controls.MetroButton()
        Me.MetroLabel13 = New MetroFramework.Controls.MetroLabel()
        Me.MetroPanel2 = New MetroFramework.Controls.MetroPanel()
        Me.MetroPanel4 = New MetroFramework.Controls.MetroPanel()
        Me.lbl_legenda = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.btn_marcar_sqlserver_2022 = New MetroFramework.Controls.MetroButton()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.MetroTile13 = New MetroFramework.Controls.MetroTile()
        Me.MetroTile23 = New MetroFramework.Controls.MetroTile()
        Me.MetroTile12 = New MetroFramework.Controls.MetroTile()
        Me.MetroPanel3 = New MetroFramework.Controls.MetroPanel()
        Me.btn_concluir_instalacao = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.MetroRadioButton4 = New MetroFramework.Controls.MetroRadioButton()
        Me.MetroRadioButton3 = New MetroFramework.Controls.MetroRadioButton()
        Me.MetroCheckBox1 = New MetroFramework.Controls.MetroCheckBox()
        Me.MetroButton13 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton9 = New MetroFramework.Controls.MetroButton()
        Me.MetroTile5 = New MetroFramework.Controls.MetroTile()
        Me.MetroButton1 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton3 = New MetroFramework.Controls.MetroButton()
        Me.MetroTile3 = New MetroFramework.Controls.MetroTile()
        Me.MetroButton12 = New MetroFramework.Controls.MetroButton()
        Me.MetroCheckBox2 = New MetroFramework.Controls.MetroCheckBox()
        Me.ip_ou_nome_servidor = New MetroFramework.Controls.MetroTextBox()
        Me.MetroPanel5 = New MetroFramework.Controls.MetroPanel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnl_servidor = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txt_nome_do_banco_de_dados = New System.Windows.Forms.TextBox()
        Me.tx_cnpj_do_cliente = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_nome_fantasia = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.rd_terminal = New System.Windows.Forms.RadioButton()
        Me.rd_servidor = New System.Windows.Forms.RadioButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_legenda_mostrar = New System.Windows.Forms.Label()
        Me.btn_fehcar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MetroButton2 = New MetroFramework.Controls.MetroButton()
        Me.MetroButton4 = New MetroFramework.Controls.MetroButton()
        Me.pic_marcado = New MetroFramework.Controls.MetroButton()
        Me.pic_desmarcado = New MetroFramework.Controls.MetroButton()
        CType(Me.MetroGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MetroPanel2.SuspendLayout()
        Me.MetroPanel4.SuspendLayout()
        Me.MetroPanel3.SuspendLayout()
        Me.MetroPanel5.SuspendLayout()
        Me.pnl_servidor.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MetroGrid1
        '
        Me.MetroGrid1.AllowUserToAddRows = False
        Me.MetroGrid1.AllowUserToDeleteRows = False
        Me.MetroGrid1.AllowUserToResizeRows = False
        Me.MetroGrid1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MetroGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MetroGrid1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.MetroGrid1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MetroGrid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.MetroGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MetroGrid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Conector})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MetroGrid1.DefaultCellStyle = DataGridViewCellStyle2
        Me.MetroGrid1.EnableHeadersVisualStyles = False
        Me.MetroGrid1.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.MetroGrid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MetroGrid1.Location = New System.Drawing.Point(174, 211)
        Me.MetroGrid1.Name = "MetroGrid1"
        Me.MetroGrid1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MetroGrid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.MetroGrid1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.MetroGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MetroGrid1.Size = New System.Drawing.Size(888, 95)
        Me.MetroGrid1.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroGrid1.TabIndex = 345346034
        Me.MetroGrid1.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "ID"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 25
        '
        'Column2
        '
        Me.Column2.HeaderText = "EMPRESA"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 200
        '
        'Column3
        '
        Me.Column3.HeaderText = "CONEXÃO"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 200
        '
        'Column4
        '
        Me.Column4.HeaderText = "SERVIDOR"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 250
        '
        'Column5
        '
        Me.Column5.HeaderText = "XML"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 300
        '
        'Conector
        '
        Me.Conector.HeaderText = "V.Conector"
        Me.Conector.Name = "Conector"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label6.Font = New System.Drawing.Font("Century Gothic", 20.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(31, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(409, 38)
        Me.Label6.TabIndex = 545346199
        Me.Label6.Text = "1º Criar banco de dados"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label7.Font = New System.Drawing.Font("Century Gothic", 20.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(31, 79)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(425, 38)
        Me.Label7.TabIndex = 545346201
        Me.Label7.Text = "2º Criar banco de Conexões"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Cursor = System.Windows.Forms.Cursors.PanSW
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft JhengHei Light", 15.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label8.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label8.Location = New System.Drawing.Point(517, 293)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(318, 25)
        Me.Label8.TabIndex = 545346203
        Me.Label8.Text = "Integrar com plataforma cloud"
        Me.Label8.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RichTextBox1.Location = New System.Drawing.Point(857, 324)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(70, 30)
        Me.RichTextBox1.TabIndex = 545346205
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RichTextBox2.Location = New System.Drawing.Point(308, 148)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(70, 30)
        Me.RichTextBox2.TabIndex = 545346206
        Me.RichTextBox2.Text = ""
        Me.RichTextBox2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Red
        Me.Label1.Cursor = System.Windows.Forms.Cursors.PanSW
        Me.Label1.Font = New System.Drawing.Font("Microsoft JhengHei Light", 25.0!, System.Drawing.FontStyle.Underline)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(227, 227)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(793, 43)
        Me.Label1.TabIndex = 545346207
        Me.Label1.Text = "Parece que o SQL SERVER 2014 não está Instalado"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.PanSW
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft JhengHei Light", 12.0!, System.Drawing.FontStyle.Underline)
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(669, 238)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 20)
        Me.Label2.TabIndex = 545346216
        Me.Label2.Text = "Gravar"
        Me.Label2.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Cursor = System.Windows.Forms.Cursors.PanSW
        Me.Label9.Enabled = False
        Me.Label9.Font = New System.Drawing.Font("Microsoft JhengHei Light", 12.0!, System.Drawing.FontStyle.Underline)
        Me.Label9.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label9.Location = New System.Drawing.Point(560, 238)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 20)
        Me.Label9.TabIndex = 545346215
        Me.Label9.Text = "Testar"
        Me.Label9.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.PanSW
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft JhengHei Light", 12.0!, System.Drawing.FontStyle.Underline)
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(547, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 20)
        Me.Label5.TabIndex = 545346219
        Me.Label5.Text = "Limpar"
        Me.Label5.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.PanSW
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft JhengHei Light", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label3.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label3.Location = New System.Drawing.Point(329, 237)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 20)
        Me.Label3.TabIndex = 545346226
        Me.Label3.Text = "Inserir Configurações"
        Me.Label3.Visible = False
        '
        'MetroLabel10
        '
        Me.MetroLabel10.AutoSize = True
        Me.MetroLabel10.BackColor = System.Drawing.Color.White
        Me.MetroLabel10.FontSize = MetroFramework.MetroLabelSize.Tall
        Me.MetroLabel10.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel10.ForeColor = System.Drawing.Color.SteelBlue
        Me.MetroLabel10.Location = New System.Drawing.Point(102, 25)
        Me.MetroLabel10.Name = "MetroLabel10"
        Me.MetroLabel10.Size = New System.Drawing.Size(294, 25)
        Me.MetroLabel10.TabIndex = 545346238
        Me.MetroLabel10.Text = "Qual a versão do banco de dados ?"
        Me.MetroLabel10.UseCustomBackColor = True
        Me.MetroLabel10.UseCustomForeColor = True
        '
        'btn_marcar_sqlserver_2014
        '
        Me.btn_marcar_sqlserver_2014.BackColor = System.Drawing.Color.Silver
        Me.btn_marcar_sqlserver_2014.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn_marcar_sqlserver_2014.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_marcar_sqlserver_2014.Location = New System.Drawing.Point(109, 57)
        Me.btn_marcar_sqlserver_2014.Name = "btn_marcar_sqlserver_2014"
        Me.btn_marcar_sqlserver_2014.Size = New System.Drawing.Size(23, 26)
        Me.btn_marcar_sqlserver_2014.Style = MetroFramework.MetroColorStyle.Purple
        Me.btn_marcar_sqlserver_2014.TabIndex = 545346239
        Me.btn_marcar_sqlserver_2014.UseCustomBackColor = True
        Me.btn_marcar_sqlserver_2014.UseSelectable = True
        '
        'MetroLabel11
        '
        Me.MetroLabel11.AutoSize = True
        Me.MetroLabel11.BackColor = System.Drawing.Color.White
        Me.MetroLabel11.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel11.ForeColor = System.Drawing.Color.SteelBlue
        Me.MetroLabel11.Location = New System.Drawing.Point(135, 60)
        Me.MetroLabel11.Name = "MetroLabel11"
        Me.MetroLabel11.Size = New System.Drawing.Size(41, 19)
        Me.MetroLabel11.TabIndex = 545346240
        Me.MetroLabel11.Text = "2014"
        Me.MetroLabel11.UseCustomBackColor = True
        Me.MetroLabel11.UseCustomForeColor = True
        '
        'btn_marcar_sqlserver_2019
        '
        Me.btn_marcar_sqlserver_2019.BackColor = System.Drawing.Color.Silver
        Me.btn_marcar_sqlserver_2019.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn_marcar_sqlserver_2019.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_marcar_sqlserver_2019.Location = New System.Drawing.Point(194, 57)
        Me.btn_marcar_sqlserver_2019.Name = "btn_marcar_sqlserver_2019"
        Me.btn_marcar_sqlserver_2019.Size = New System.Drawing.Size(23, 26)
        Me.btn_marcar_sqlserver_2019.Style = MetroFramework.MetroColorStyle.Purple
        Me.btn_marcar_sqlserver_2019.TabIndex = 545346241
        Me.btn_marcar_sqlserver_2019.UseCustomBackColor = True
        Me.btn_marcar_sqlserver_2019.UseSelectable = True
        '
        'MetroLabel13
        '
        Me.MetroLabel13.AutoSize = True
        Me.MetroLabel13.BackColor = System.Drawing.Color.White
        Me.MetroLabel13.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel13.ForeColor = System.Drawing.Color.SteelBlue
        Me.MetroLabel13.Location = New System.Drawing.Point(218, 60)
        Me.MetroLabel13.Name = "MetroLabel13"
        Me.MetroLabel13.Size = New System.Drawing.Size(41, 19)
        Me.MetroLabel13.TabIndex = 545346242
        Me.MetroLabel13.Text = "2019"
        Me.MetroLabel13.UseCustomBackColor = True
        Me.MetroLabel13.UseCustomForeColor = True
        '
        'MetroPanel2
        '
        Me.MetroPanel2.BackColor = System.Drawing.Color.White
        Me.MetroPanel2.Controls.Add(Me.MetroPanel4)
        Me.MetroPanel2.Controls.Add(Me.Button2)
        Me.MetroPanel2.Controls.Add(Me.Button1)
        Me.MetroPanel2.Controls.Add(Me.MetroLabel2)
        Me.MetroPanel2.Controls.Add(Me.btn_marcar_sqlserver_2022)
        Me.MetroPanel2.Controls.Add(Me.MetroLabel10)
        Me.MetroPanel2.Controls.Add(Me.btn_marcar_sqlserver_2014)
        Me.MetroPanel2.Controls.Add(Me.MetroLabel13)
        Me.MetroPanel2.Controls.Add(Me.MetroLabel11)
        Me.MetroPanel2.Controls.Add(Me.btn_marcar_sqlserver_2019)
        Me.MetroPanel2.Controls.Add(Me.MetroLabel1)
        Me.MetroPanel2.HorizontalScrollbarBarColor = True
        Me.MetroPanel2.HorizontalScrollbarHighlightOnWheel = False
        Me.MetroPanel2.HorizontalScrollbarSize = 10
        Me.MetroPanel2.Location = New System.Drawing.Point(174, 438)
        Me.MetroPanel2.Name = "MetroPanel2"
        Me.MetroPanel2.Size = New System.Drawing.Size(10, 221)
        Me.MetroPanel2.TabIndex = 545346245
        Me.MetroPanel2.UseCustomBackColor = True
        Me.MetroPanel2.VerticalScrollbarBarColor = True
        Me.MetroPanel2.VerticalScrollbarHighlightOnWheel = False
        Me.MetroPanel2.VerticalScrollbarSize = 10
        '
        'MetroPanel4
        '
        Me.MetroPanel4.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MetroPanel4.Controls.Add(Me.lbl_legenda)
        Me.MetroPanel4.Controls.Add(Me.Label13)
        Me.MetroPanel4.HorizontalScrollbarBarColor = True
        Me.MetroPanel4.HorizontalScrollbarHighlightOnWheel = False
        Me.MetroPanel4.HorizontalScrollbarSize = 10
        Me.MetroPanel4.Location = New System.Drawing.Point(100, 25)
        Me.MetroPanel4.Name = "MetroPanel4"
        Me.MetroPanel4.Size = New System.Drawing.Size(643, 164)
        Me.MetroPanel4.TabIndex = 545346256
        Me.MetroPanel4.UseCustomBackColor = True
        Me.MetroPanel4.UseCustomForeColor = True
        Me.MetroPanel4.VerticalScrollbarBarColor = True
        Me.MetroPanel4.VerticalScrollbarHighlightOnWheel = False
        Me.MetroPanel4.VerticalScrollbarSize = 10
        Me.MetroPanel4.Visible = False
        '
        'lbl_legenda
        '
        Me.lbl_legenda.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.lbl_legenda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_legenda.Font = New System.Drawing.Font("Nirmala UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_legenda.ForeColor = System.Drawing.Color.Black
        Me.lbl_legenda.Location = New System.Drawing.Point(7, 75)
        Me.lbl_legenda.Name = "lbl_legenda"
        Me.lbl_legenda.Size = New System.Drawing.Size(620, 40)
        Me.lbl_legenda.TabIndex = 545346259
        Me.lbl_legenda.Text = "Configurando sqlserver"
        Me.lbl_legenda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label13.Font = New System.Drawing.Font("Nirmala UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(1, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(641, 40)
        Me.Label13.TabIndex = 545346258
        Me.Label13.Text = "Configurando sqlserver"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button2.Location = New System.Drawing.Point(263, 127)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(174, 42)
        Me.Button2.TabIndex = 545346260
        Me.Button2.Text = "Avançar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(106, 127)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 42)
        Me.Button1.TabIndex = 545346259
        Me.Button1.Text = "Voltar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.BackColor = System.Drawing.Color.White
        Me.MetroLabel2.FontWeight = MetroFramework.MetroLabelWeight.Regular
        Me.MetroLabel2.ForeColor = System.Drawing.Color.SteelBlue
        Me.MetroLabel2.Location = New System.Drawing.Point(300, 59)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(41, 19)
        Me.MetroLabel2.TabIndex = 545346258
        Me.MetroLabel2.Text = "2022"
        Me.MetroLabel2.UseCustomBackColor = True
        Me.MetroLabel2.UseCustomForeColor = True
        '
        'btn_marcar_sqlserver_2022
        '
        Me.btn_marcar_sqlserver_2022.BackColor = System.Drawing.Color.Silver
        Me.btn_marcar_sqlserver_2022.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn_marcar_sqlserver_2022.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_marcar_sqlserver_2022.Location = New System.Drawing.Point(276, 56)
        Me.btn_marcar_sqlserver_2022.Name = "btn_marcar_sqlserver_2022"
        Me.btn_marcar_sqlserver_2022.Size = New System.Drawing.Size(23, 26)
        Me.btn_marcar_sqlserver_2022.Style = MetroFramework.MetroColorStyle.Purple
        Me.btn_marcar_sqlserver_2022.TabIndex = 545346257
        Me.btn_marcar_sqlserver_2022.UseCustomBackColor = True
        Me.btn_marcar_sqlserver_2022.UseSelectable = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.BackColor = System.Drawing.Color.White
        Me.MetroLabel1.FontSize = MetroFramework.MetroLabelSize.Tall
        Me.MetroLabel1.FontWeight = MetroFramework.MetroLabelWeight.Bold
        Me.MetroLabel1.ForeColor = System.Drawing.Color.Red
        Me.MetroLabel1.Location = New System.Drawing.Point(404, 28)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(480, 25)
        Me.MetroLabel1.TabIndex = 545346251
        Me.MetroLabel1.Text = "Instância não Instalada (Baixe Instale o sqlserver 2019)"
        Me.MetroLabel1.UseCustomBackColor = True
        Me.MetroLabel1.UseCustomForeColor = True
        Me.MetroLabel1.Visible = False
        '
        'MetroTile13
        '
        Me.MetroTile13.ActiveControl = Nothing
        Me.MetroTile13.BackColor = System.Drawing.Color.AliceBlue
        Me.MetroTile13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroTile13.ForeColor = System.Drawing.Color.Black
        Me.MetroTile13.Location = New System.Drawing.Point(707, 515)
        Me.MetroTile13.Name = "MetroTile13"
        Me.MetroTile13.Size = New System.Drawing.Size(80, 43)
        Me.MetroTile13.Style = MetroFramework.MetroColorStyle.White
        Me.MetroTile13.TabIndex = 545346255
        Me.MetroTile13.Text = "Avançar"
        Me.MetroTile13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroTile13.TileImage = CType(resources.GetObject("MetroTile13.TileImage"), System.Drawing.Image)
        Me.MetroTile13.TileImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MetroTile13.TileTextFontWeight = MetroFramework.MetroTileTextWeight.Regular
        Me.MetroTile13.UseCustomBackColor = True
        Me.MetroTile13.UseCustomForeColor = True
        Me.MetroTile13.UseSelectable = True
        Me.MetroTile13.UseStyleColors = True
        Me.MetroTile13.UseTileImage = True
        Me.MetroTile13.Visible = False
        '
        'MetroTile23
        '
        Me.MetroTile23.ActiveControl = Nothing
        Me.MetroTile23.BackColor = System.Drawing.Color.AliceBlue
        Me.MetroTile23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroTile23.ForeColor = System.Drawing.Color.Black
        Me.MetroTile23.Location = New System.Drawing.Point(793, 515)
        Me.MetroTile23.Name = "MetroTile23"
        Me.MetroTile23.Size = New System.Drawing.Size(80, 80)
        Me.MetroTile23.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroTile23.TabIndex = 545346254
        Me.MetroTile23.Text = "Duplicar"
        Me.MetroTile23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroTile23.TileImage = CType(resources.GetObject("MetroTile23.TileImage"), System.Drawing.Image)
        Me.MetroTile23.TileImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MetroTile23.TileTextFontWeight = MetroFramework.MetroTileTextWeight.Regular
        Me.MetroTile23.UseCustomBackColor = True
        Me.MetroTile23.UseCustomForeColor = True
        Me.MetroTile23.UseSelectable = True
        Me.MetroTile23.UseTileImage = True
        Me.MetroTile23.Visible = False
        '
        'MetroTile12
        '
        Me.MetroTile12.ActiveControl = Nothing
        Me.MetroTile12.BackColor = System.Drawing.Color.AliceBlue
        Me.MetroTile12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroTile12.ForeColor = System.Drawing.Color.Black
        Me.MetroTile12.Location = New System.Drawing.Point(879, 515)
        Me.MetroTile12.Name = "MetroTile12"
        Me.MetroTile12.Size = New System.Drawing.Size(80, 43)
        Me.MetroTile12.Style = MetroFramework.MetroColorStyle.White
        Me.MetroTile12.TabIndex = 545346253
        Me.MetroTile12.Text = "Avançar"
        Me.MetroTile12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroTile12.TileImage = CType(resources.GetObject("MetroTile12.TileImage"), System.Drawing.Image)
        Me.MetroTile12.TileImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MetroTile12.TileTextFontWeight = MetroFramework.MetroTileTextWeight.Regular
        Me.MetroTile12.UseCustomBackColor = True
        Me.MetroTile12.UseCustomForeColor = True
        Me.MetroTile12.UseSelectable = True
        Me.MetroTile12.UseStyleColors = True
        Me.MetroTile12.UseTileImage = True
        Me.MetroTile12.Visible = False
        '
        'MetroPanel3
        '
        Me.MetroPanel3.BackColor = System.Drawing.Color.White
        Me.MetroPanel3.Controls.Add(Me.btn_concluir_instalacao)
        Me.MetroPanel3.Controls.Add(Me.Button6)
        Me.MetroPanel3.Controls.Add(Me.Button5)
        Me.MetroPanel3.Controls.Add(Me.Label6)
        Me.MetroPanel3.Controls.Add(Me.Label7)
        Me.MetroPanel3.HorizontalScrollbarBarColor = True
        Me.MetroPanel3.HorizontalScrollbarHighlightOnWheel = False
        Me.MetroPanel3.HorizontalScrollbarSize = 10
        Me.MetroPanel3.Location = New System.Drawing.Point(423, 515)
        Me.MetroPanel3.Name = "MetroPanel3"
        Me.MetroPanel3.Size = New System.Drawing.Size(10, 147)
        Me.MetroPanel3.TabIndex = 545346246
        Me.MetroPanel3.UseCustomBackColor = True
        Me.MetroPanel3.VerticalScrollbarBarColor = True
        Me.MetroPanel3.VerticalScrollbarHighlightOnWheel = False
        Me.MetroPanel3.VerticalScrollbarSize = 10
        '
        'btn_concluir_instalacao
        '
        Me.btn_concluir_instalacao.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.btn_concluir_instalacao.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.btn_concluir_instalacao.Location = New System.Drawing.Point(951, 79)
        Me.btn_concluir_instalacao.Name = "btn_concluir_instalacao"
        Me.btn_concluir_instalacao.Size = New System.Drawing.Size(136, 42)
        Me.btn_concluir_instalacao.TabIndex = 545347251
        Me.btn_concluir_instalacao.Text = "Finalizar"
        Me.btn_concluir_instalacao.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button6.Location = New System.Drawing.Point(780, 79)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(158, 42)
        Me.Button6.TabIndex = 545347250
        Me.Button6.Text = "Cancelar"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button5.Location = New System.Drawing.Point(636, 78)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(136, 42)
        Me.Button5.TabIndex = 545347249
        Me.Button5.Text = "Voltar"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'MetroRadioButton4
        '
        Me.MetroRadioButton4.AutoSize = True
        Me.MetroRadioButton4.FontSize = MetroFramework.MetroCheckBoxSize.Tall
        Me.MetroRadioButton4.ForeColor = System.Drawing.Color.Red
        Me.MetroRadioButton4.Location = New System.Drawing.Point(486, 321)
        Me.MetroRadioButton4.Name = "MetroRadioButton4"
        Me.MetroRadioButton4.Size = New System.Drawing.Size(345, 25)
        Me.MetroRadioButton4.TabIndex = 545346257
        Me.MetroRadioButton4.Text = "Substituir banco atual (Modo avançado)"
        Me.MetroRadioButton4.UseCustomForeColor = True
        Me.MetroRadioButton4.UseSelectable = True
        Me.MetroRadioButton4.Visible = False
        '
        'MetroRadioButton3
        '
        Me.MetroRadioButton3.AutoSize = True
        Me.MetroRadioButton3.FontSize = MetroFramework.MetroCheckBoxSize.Tall
        Me.MetroRadioButton3.ForeColor = System.Drawing.Color.Red
        Me.MetroRadioButton3.Location = New System.Drawing.Point(450, 308)
        Me.MetroRadioButton3.Name = "MetroRadioButton3"
        Me.MetroRadioButton3.Size = New System.Drawing.Size(354, 25)
        Me.MetroRadioButton3.TabIndex = 545346256
        Me.MetroRadioButton3.Text = "Substituir banco atual (Usar WITH MOVE)"
        Me.MetroRadioButton3.UseCustomForeColor = True
        Me.MetroRadioButton3.UseSelectable = True
        Me.MetroRadioButton3.Visible = False
        '
        'MetroCheckBox1
        '
        Me.MetroCheckBox1.AutoSize = True
        Me.MetroCheckBox1.Location = New System.Drawing.Point(666, 31)
        Me.MetroCheckBox1.Name = "MetroCheckBox1"
        Me.MetroCheckBox1.Size = New System.Drawing.Size(169, 15)
        Me.MetroCheckBox1.TabIndex = 545346250
        Me.MetroCheckBox1.Text = "Sistema operação de 32 bits"
        Me.MetroCheckBox1.UseSelectable = True
        Me.MetroCheckBox1.Visible = False
        '
        'MetroButton13
        '
        Me.MetroButton13.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton13.BackgroundImage = CType(resources.GetObject("MetroButton13.BackgroundImage"), System.Drawing.Image)
        Me.MetroButton13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton13.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton13.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.MetroButton13.Location = New System.Drawing.Point(527, 237)
        Me.MetroButton13.Name = "MetroButton13"
        Me.MetroButton13.Size = New System.Drawing.Size(19, 22)
        Me.MetroButton13.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton13.TabIndex = 545346225
        Me.MetroButton13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroButton13.UseSelectable = True
        Me.MetroButton13.UseStyleColors = True
        Me.MetroButton13.Visible = False
        '
        'MetroButton9
        '
        Me.MetroButton9.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton9.BackgroundImage = CType(resources.GetObject("MetroButton9.BackgroundImage"), System.Drawing.Image)
        Me.MetroButton9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton9.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton9.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.MetroButton9.Location = New System.Drawing.Point(613, 26)
        Me.MetroButton9.Name = "MetroButton9"
        Me.MetroButton9.Size = New System.Drawing.Size(22, 22)
        Me.MetroButton9.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton9.TabIndex = 545346218
        Me.MetroButton9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroButton9.UseSelectable = True
        Me.MetroButton9.UseStyleColors = True
        Me.MetroButton9.Visible = False
        '
        'MetroTile5
        '
        Me.MetroTile5.ActiveControl = Nothing
        Me.MetroTile5.BackColor = System.Drawing.Color.Silver
        Me.MetroTile5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroTile5.Location = New System.Drawing.Point(566, 211)
        Me.MetroTile5.Name = "MetroTile5"
        Me.MetroTile5.Size = New System.Drawing.Size(153, 59)
        Me.MetroTile5.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroTile5.TabIndex = 345346040
        Me.MetroTile5.Text = "Limpar Config"
        Me.MetroTile5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroTile5.TileImage = CType(resources.GetObject("MetroTile5.TileImage"), System.Drawing.Image)
        Me.MetroTile5.TileImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MetroTile5.TileTextFontSize = MetroFramework.MetroTileTextSize.Tall
        Me.MetroTile5.TileTextFontWeight = MetroFramework.MetroTileTextWeight.Regular
        Me.MetroTile5.UseSelectable = True
        Me.MetroTile5.UseTileImage = True
        Me.MetroTile5.Visible = False
        '
        'MetroButton1
        '
        Me.MetroButton1.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton1.BackgroundImage = CType(resources.GetObject("MetroButton1.BackgroundImage"), System.Drawing.Image)
        Me.MetroButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton1.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.MetroButton1.Location = New System.Drawing.Point(734, 238)
        Me.MetroButton1.Name = "MetroButton1"
        Me.MetroButton1.Size = New System.Drawing.Size(19, 22)
        Me.MetroButton1.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton1.TabIndex = 545346217
        Me.MetroButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroButton1.UseSelectable = True
        Me.MetroButton1.UseStyleColors = True
        Me.MetroButton1.Visible = False
        '
        'MetroButton3
        '
        Me.MetroButton3.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton3.BackgroundImage = CType(resources.GetObject("MetroButton3.BackgroundImage"), System.Drawing.Image)
        Me.MetroButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton3.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton3.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.MetroButton3.Location = New System.Drawing.Point(618, 238)
        Me.MetroButton3.Name = "MetroButton3"
        Me.MetroButton3.Size = New System.Drawing.Size(19, 22)
        Me.MetroButton3.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton3.TabIndex = 545346214
        Me.MetroButton3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroButton3.UseSelectable = True
        Me.MetroButton3.UseStyleColors = True
        Me.MetroButton3.Visible = False
        '
        'MetroTile3
        '
        Me.MetroTile3.ActiveControl = Nothing
        Me.MetroTile3.BackColor = System.Drawing.Color.Silver
        Me.MetroTile3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroTile3.Location = New System.Drawing.Point(399, 212)
        Me.MetroTile3.Name = "MetroTile3"
        Me.MetroTile3.Size = New System.Drawing.Size(162, 59)
        Me.MetroTile3.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroTile3.TabIndex = 345346038
        Me.MetroTile3.Text = "Inserir Config"
        Me.MetroTile3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroTile3.TileImage = CType(resources.GetObject("MetroTile3.TileImage"), System.Drawing.Image)
        Me.MetroTile3.TileImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MetroTile3.TileTextFontSize = MetroFramework.MetroTileTextSize.Tall
        Me.MetroTile3.TileTextFontWeight = MetroFramework.MetroTileTextWeight.Regular
        Me.MetroTile3.UseSelectable = True
        Me.MetroTile3.UseTileImage = True
        Me.MetroTile3.Visible = False
        '
        'MetroButton12
        '
        Me.MetroButton12.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton12.BackgroundImage = CType(resources.GetObject("MetroButton12.BackgroundImage"), System.Drawing.Image)
        Me.MetroButton12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton12.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton12.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.MetroButton12.Location = New System.Drawing.Point(841, 289)
        Me.MetroButton12.Name = "MetroButton12"
        Me.MetroButton12.Size = New System.Drawing.Size(32, 34)
        Me.MetroButton12.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton12.TabIndex = 545346202
        Me.MetroButton12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroButton12.UseSelectable = True
        Me.MetroButton12.UseStyleColors = True
        Me.MetroButton12.Visible = False
        '
        'MetroCheckBox2
        '
        Me.MetroCheckBox2.AutoSize = True
        Me.MetroCheckBox2.FontSize = MetroFramework.MetroCheckBoxSize.Medium
        Me.MetroCheckBox2.FontWeight = MetroFramework.MetroCheckBoxWeight.Light
        Me.MetroCheckBox2.Location = New System.Drawing.Point(700, 287)
        Me.MetroCheckBox2.Name = "MetroCheckBox2"
        Me.MetroCheckBox2.Size = New System.Drawing.Size(242, 19)
        Me.MetroCheckBox2.TabIndex = 545346257
        Me.MetroCheckBox2.Text = "Usar versão antiga do sqlerver (2014)"
        Me.MetroCheckBox2.UseSelectable = True
        Me.MetroCheckBox2.Visible = False
        '
        'ip_ou_nome_servidor
        '
        Me.ip_ou_nome_servidor.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ip_ou_nome_servidor.CustomButton.AllowDrop = True
        Me.ip_ou_nome_servidor.CustomButton.AutoEllipsis = True
        Me.ip_ou_nome_servidor.CustomButton.Image = Nothing
        Me.ip_ou_nome_servidor.CustomButton.Location = New System.Drawing.Point(20, 2)
        Me.ip_ou_nome_servidor.CustomButton.Name = ""
        Me.ip_ou_nome_servidor.CustomButton.Size = New System.Drawing.Size(25, 25)
        Me.ip_ou_nome_servidor.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.ip_ou_nome_servidor.CustomButton.TabIndex = 1
        Me.ip_ou_nome_servidor.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.ip_ou_nome_servidor.CustomButton.UseSelectable = True
        Me.ip_ou_nome_servidor.CustomButton.Visible = False
        Me.ip_ou_nome_servidor.DisplayIcon = True
        Me.ip_ou_nome_servidor.FontSize = MetroFramework.MetroTextBoxSize.Tall
        Me.ip_ou_nome_servidor.ForeColor = System.Drawing.Color.Black
        Me.ip_ou_nome_servidor.IconRight = True
        Me.ip_ou_nome_servidor.Lines = New String(-1) {}
        Me.ip_ou_nome_servidor.Location = New System.Drawing.Point(368, 85)
        Me.ip_ou_nome_servidor.MaxLength = 100
        Me.ip_ou_nome_servidor.Name = "ip_ou_nome_servidor"
        Me.ip_ou_nome_servidor.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ip_ou_nome_servidor.PromptText = "CNPJ da Empresa"
        Me.ip_ou_nome_servidor.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ip_ou_nome_servidor.SelectedText = ""
        Me.ip_ou_nome_servidor.SelectionLength = 0
        Me.ip_ou_nome_servidor.SelectionStart = 0
        Me.ip_ou_nome_servidor.ShortcutsEnabled = True
        Me.ip_ou_nome_servidor.Size = New System.Drawing.Size(48, 30)
        Me.ip_ou_nome_servidor.Style = MetroFramework.MetroColorStyle.Orange
        Me.ip_ou_nome_servidor.TabIndex = 545346233
        Me.ip_ou_nome_servidor.UseCustomBackColor = True
        Me.ip_ou_nome_servidor.UseCustomForeColor = True
        Me.ip_ou_nome_servidor.UseSelectable = True
        Me.ip_ou_nome_servidor.Visible = False
        Me.ip_ou_nome_servidor.WaterMark = "CNPJ da Empresa"
        Me.ip_ou_nome_servidor.WaterMarkColor = System.Drawing.Color.Gray
        Me.ip_ou_nome_servidor.WaterMarkFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'MetroPanel5
        '
        Me.MetroPanel5.BackColor = System.Drawing.Color.White
        Me.MetroPanel5.Controls.Add(Me.pic_desmarcado)
        Me.MetroPanel5.Controls.Add(Me.pic_marcado)
        Me.MetroPanel5.Controls.Add(Me.Button4)
        Me.MetroPanel5.Controls.Add(Me.Button3)
        Me.MetroPanel5.Controls.Add(Me.Label16)
        Me.MetroPanel5.Controls.Add(Me.MetroCheckBox2)
        Me.MetroPanel5.Controls.Add(Me.pnl_servidor)
        Me.MetroPanel5.Controls.Add(Me.PictureBox1)
        Me.MetroPanel5.Controls.Add(Me.DataGridView1)
        Me.MetroPanel5.Controls.Add(Me.ip_ou_nome_servidor)
        Me.MetroPanel5.HorizontalScrollbarBarColor = True
        Me.MetroPanel5.HorizontalScrollbarHighlightOnWheel = False
        Me.MetroPanel5.HorizontalScrollbarSize = 10
        Me.MetroPanel5.Location = New System.Drawing.Point(17, 91)
        Me.MetroPanel5.Name = "MetroPanel5"
        Me.MetroPanel5.Size = New System.Drawing.Size(1187, 584)
        Me.MetroPanel5.TabIndex = 545346248
        Me.MetroPanel5.UseCustomBackColor = True
        Me.MetroPanel5.VerticalScrollbarBarColor = True
        Me.MetroPanel5.VerticalScrollbarHighlightOnWheel = False
        Me.MetroPanel5.VerticalScrollbarSize = 10
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button4.Location = New System.Drawing.Point(1025, 516)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(153, 42)
        Me.Button4.TabIndex = 545347248
        Me.Button4.Text = "Avançar"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button3.Location = New System.Drawing.Point(1025, 516)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(153, 42)
        Me.Button3.TabIndex = 545347247
        Me.Button3.Text = "Conectar"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(10, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(296, 28)
        Me.Label16.TabIndex = 545347206
        Me.Label16.Text = "CONFIGURAÇÕES NECESSÁRIAS"
        '
        'pnl_servidor
        '
        Me.pnl_servidor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_servidor.Controls.Add(Me.MetroButton4)
        Me.pnl_servidor.Controls.Add(Me.Label20)
        Me.pnl_servidor.Controls.Add(Me.MetroButton2)
        Me.pnl_servidor.Controls.Add(Me.Label23)
        Me.pnl_servidor.Controls.Add(Me.Label22)
        Me.pnl_servidor.Controls.Add(Me.Label21)
        Me.pnl_servidor.Controls.Add(Me.txt_nome_do_banco_de_dados)
        Me.pnl_servidor.Controls.Add(Me.tx_cnpj_do_cliente)
        Me.pnl_servidor.Controls.Add(Me.Label14)
        Me.pnl_servidor.Controls.Add(Me.Label10)
        Me.pnl_servidor.Controls.Add(Me.rd_terminal)
        Me.pnl_servidor.Controls.Add(Me.Label15)
        Me.pnl_servidor.Controls.Add(Me.txt_nome_fantasia)
        Me.pnl_servidor.Controls.Add(Me.rd_servidor)
        Me.pnl_servidor.Controls.Add(Me.Label17)
        Me.pnl_servidor.Location = New System.Drawing.Point(35, 436)
        Me.pnl_servidor.Name = "pnl_servidor"
        Me.pnl_servidor.Size = New System.Drawing.Size(984, 135)
        Me.pnl_servidor.TabIndex = 545346744
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(4, -1)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(346, 28)
        Me.Label20.TabIndex = 545347207
        Me.Label20.Text = "  Configurações de Banco de Dados"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label17.Font = New System.Drawing.Font("Nirmala UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(-1, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(984, 32)
        Me.Label17.TabIndex = 545347073
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Italic)
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(582, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(373, 27)
        Me.Label23.TabIndex = 545347245
        Me.Label23.Text = "Digite o nome do banco de dados"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Italic)
        Me.Label22.ForeColor = System.Drawing.Color.Gray
        Me.Label22.Location = New System.Drawing.Point(292, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(246, 27)
        Me.Label22.TabIndex = 545347244
        Me.Label22.Text = "Digite o cnpj"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Italic)
        Me.Label21.ForeColor = System.Drawing.Color.Gray
        Me.Label21.Location = New System.Drawing.Point(18, 89)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(252, 27)
        Me.Label21.TabIndex = 545347243
        Me.Label21.Text = "Digite o nome fantasia"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_nome_do_banco_de_dados
        '
        Me.txt_nome_do_banco_de_dados.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txt_nome_do_banco_de_dados.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_nome_do_banco_de_dados.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.txt_nome_do_banco_de_dados.Location = New System.Drawing.Point(574, 86)
        Me.txt_nome_do_banco_de_dados.Name = "txt_nome_do_banco_de_dados"
        Me.txt_nome_do_banco_de_dados.Size = New System.Drawing.Size(387, 32)
        Me.txt_nome_do_banco_de_dados.TabIndex = 545346747
        '
        'tx_cnpj_do_cliente
        '
        Me.tx_cnpj_do_cliente.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.tx_cnpj_do_cliente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tx_cnpj_do_cliente.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.tx_cnpj_do_cliente.Location = New System.Drawing.Point(291, 86)
        Me.tx_cnpj_do_cliente.Name = "tx_cnpj_do_cliente"
        Me.tx_cnpj_do_cliente.Size = New System.Drawing.Size(258, 32)
        Me.tx_cnpj_do_cliente.TabIndex = 545346747
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(288, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(142, 25)
        Me.Label14.TabIndex = 545346745
        Me.Label14.Text = "Cnpj do Cliente"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(11, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 25)
        Me.Label10.TabIndex = 545346748
        Me.Label10.Text = "Nome Fantasia"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(570, 58)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(229, 25)
        Me.Label15.TabIndex = 545346746
        Me.Label15.Text = "Nome do banco de dados"
        '
        'txt_nome_fantasia
        '
        Me.txt_nome_fantasia.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txt_nome_fantasia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_nome_fantasia.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.txt_nome_fantasia.Location = New System.Drawing.Point(15, 86)
        Me.txt_nome_fantasia.Name = "txt_nome_fantasia"
        Me.txt_nome_fantasia.Size = New System.Drawing.Size(266, 32)
        Me.txt_nome_fantasia.TabIndex = 545346749
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(336, 89)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(39, 48)
        Me.PictureBox1.TabIndex = 545346746
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Century Gothic", 15.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.ColumnHeadersHeight = 30
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column7, Me.Column8})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Century Gothic", 15.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.Location = New System.Drawing.Point(11, 35)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 45
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1167, 271)
        Me.DataGridView1.TabIndex = 545346741
        '
        'Column6
        '
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Century Gothic", 15.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column6.HeaderText = "CONFIGURAÇÕES NECESSÁRIAS"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 400
        '
        'Column7
        '
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Century Gothic", 15.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.White
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column7.HeaderText = "ESTADO"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 580
        '
        'Column8
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Century Gothic", 15.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column8.HeaderText = "AÇÃO"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Text = "Configurar"
        Me.Column8.ToolTipText = "Executa ajuste da configuração selecionada"
        Me.Column8.Width = 180
        '
        'rd_terminal
        '
        Me.rd_terminal.AutoSize = True
        Me.rd_terminal.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.rd_terminal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rd_terminal.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.rd_terminal.ForeColor = System.Drawing.Color.White
        Me.rd_terminal.Location = New System.Drawing.Point(662, -4)
        Me.rd_terminal.Name = "rd_terminal"
        Me.rd_terminal.Size = New System.Drawing.Size(165, 36)
        Me.rd_terminal.TabIndex = 545346745
        Me.rd_terminal.TabStop = True
        Me.rd_terminal.Text = " TERMINAL"
        Me.rd_terminal.UseVisualStyleBackColor = False
        '
        'rd_servidor
        '
        Me.rd_servidor.AutoSize = True
        Me.rd_servidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.rd_servidor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rd_servidor.Font = New System.Drawing.Font("Century Gothic", 20.0!, System.Drawing.FontStyle.Bold)
        Me.rd_servidor.ForeColor = System.Drawing.Color.White
        Me.rd_servidor.Location = New System.Drawing.Point(474, -4)
        Me.rd_servidor.Name = "rd_servidor"
        Me.rd_servidor.Size = New System.Drawing.Size(169, 36)
        Me.rd_servidor.TabIndex = 545346744
        Me.rd_servidor.TabStop = True
        Me.rd_servidor.Text = " SERVIDOR"
        Me.rd_servidor.UseVisualStyleBackColor = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'lbl_legenda_mostrar
        '
        Me.lbl_legenda_mostrar.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lbl_legenda_mostrar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_legenda_mostrar.Font = New System.Drawing.Font("Segoe UI", 40.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_legenda_mostrar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lbl_legenda_mostrar.Location = New System.Drawing.Point(17, 65)
        Me.lbl_legenda_mostrar.Name = "lbl_legenda_mostrar"
        Me.lbl_legenda_mostrar.Size = New System.Drawing.Size(1187, 392)
        Me.lbl_legenda_mostrar.TabIndex = 545346702
        Me.lbl_legenda_mostrar.Text = "Selecione Servidor ou Terminal"
        Me.lbl_legenda_mostrar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_fehcar
        '
        Me.btn_fehcar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_fehcar.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.btn_fehcar.BackgroundImage = CType(resources.GetObject("btn_fehcar.BackgroundImage"), System.Drawing.Image)
        Me.btn_fehcar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn_fehcar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_fehcar.FlatAppearance.BorderSize = 0
        Me.btn_fehcar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_fehcar.Font = New System.Drawing.Font("Yu Gothic Light", 18.0!, System.Drawing.FontStyle.Bold)
        Me.btn_fehcar.ForeColor = System.Drawing.Color.White
        Me.btn_fehcar.Location = New System.Drawing.Point(1183, 8)
        Me.btn_fehcar.Name = "btn_fehcar"
        Me.btn_fehcar.Size = New System.Drawing.Size(40, 40)
        Me.btn_fehcar.TabIndex = 545347072
        Me.btn_fehcar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_fehcar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 40.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(6, -3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(466, 66)
        Me.Label4.TabIndex = 545347073
        Me.Label4.Text = "Configuração"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MetroButton2
        '
        Me.MetroButton2.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton2.BackgroundImage = CType(resources.GetObject("MetroButton2.BackgroundImage"), System.Drawing.Image)
        Me.MetroButton2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton2.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.MetroButton2.Location = New System.Drawing.Point(476, 0)
        Me.MetroButton2.Name = "MetroButton2"
        Me.MetroButton2.Size = New System.Drawing.Size(27, 30)
        Me.MetroButton2.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton2.TabIndex = 545347074
        Me.MetroButton2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroButton2.UseSelectable = True
        Me.MetroButton2.UseStyleColors = True
        '
        'MetroButton4
        '
        Me.MetroButton4.BackColor = System.Drawing.Color.SteelBlue
        Me.MetroButton4.BackgroundImage = CType(resources.GetObject("MetroButton4.BackgroundImage"), System.Drawing.Image)
        Me.MetroButton4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MetroButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroButton4.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.MetroButton4.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.MetroButton4.Location = New System.Drawing.Point(663, -1)
        Me.MetroButton4.Name = "MetroButton4"
        Me.MetroButton4.Size = New System.Drawing.Size(27, 30)
        Me.MetroButton4.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroButton4.TabIndex = 545347249
        Me.MetroButton4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MetroButton4.UseSelectable = True
        Me.MetroButton4.UseStyleColors = True
        '
        'pic_marcado
        '
        Me.pic_marcado.BackColor = System.Drawing.Color.SteelBlue
        Me.pic_marcado.BackgroundImage = CType(resources.GetObject("pic_marcado.BackgroundImage"), System.Drawing.Image)
        Me.pic_marcado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_marcado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_marcado.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.pic_marcado.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.pic_marcado.Location = New System.Drawing.Point(1109, 424)
        Me.pic_marcado.Name = "pic_marcado"
        Me.pic_marcado.Size = New System.Drawing.Size(27, 30)
        Me.pic_marcado.Style = MetroFramework.MetroColorStyle.Blue
        Me.pic_marcado.TabIndex = 545347250
        Me.pic_marcado.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.pic_marcado.UseSelectable = True
        Me.pic_marcado.UseStyleColors = True
        Me.pic_marcado.Visible = False
        '
        'pic_desmarcado
        '
        Me.pic_desmarcado.BackColor = System.Drawing.Color.SteelBlue
        Me.pic_desmarcado.BackgroundImage = CType(resources.GetObject("pic_desmarcado.BackgroundImage"), System.Drawing.Image)
        Me.pic_desmarcado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_desmarcado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_desmarcado.FontSize = MetroFramework.MetroButtonSize.Medium
        Me.pic_desmarcado.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.pic_desmarcado.Location = New System.Drawing.Point(1142, 424)
        Me.pic_desmarcado.Name = "pic_desmarcado"
        Me.pic_desmarcado.Size = New System.Drawing.Size(27, 30)
        Me.pic_desmarcado.Style = MetroFramework.MetroColorStyle.Blue
        Me.pic_desmarcado.TabIndex = 545347250
        Me.pic_desmarcado.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.pic_desmarcado.UseSelectable = True
        Me.pic_desmarcado.UseStyleColors = True
        Me.pic_desmarcado.Visible = False
        '
        'FinalizarInstalacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1229, 682)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbl_legenda_mostrar)
        Me.Controls.Add(Me.btn_fehcar)
        Me.Controls.Add(Me.MetroPanel5)
        Me.Controls.Add(Me.MetroCheckBox1)
        Me.Controls.Add(Me.MetroGrid1)
        Me.Controls.Add(Me.MetroTile13)
        Me.Controls.Add(Me.MetroButton9)
        Me.Controls.Add(Me.MetroTile23)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.MetroTile3)
        Me.Controls.Add(Me.MetroTile12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.MetroButton3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.MetroButton13)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MetroButton1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MetroTile5)
        Me.Controls.Add(Me.MetroRadioButton4)
        Me.Controls.Add(Me.MetroRadioButton3)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.MetroButton12)
        Me.Controls.Add(Me.MetroPanel2)
        Me.Controls.Add(Me.MetroPanel3)
        Me.ForeColor = System.Drawing.Color.SteelBlue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FinalizarInstalacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.MetroGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MetroPanel2.ResumeLayout(False)
        Me.MetroPanel2.PerformLayout()
        Me.MetroPanel4.ResumeLayout(False)
        Me.MetroPanel3.ResumeLayout(False)
        Me.MetroPanel5.ResumeLayout(False)
        Me.MetroPanel5.PerformLayout()
        Me.pnl_servidor.ResumeLayout(False)
        Me.pnl_servidor.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
