<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_lista_backups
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_lista_backups))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btn_fehcar = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MetroGrid1 = New MetroFramework.Controls.MetroGrid()
        Me.ID_BACKUP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CNPJ_EMITENTE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DATA_BACKUP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CHAVE_RESTATURACAO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SITUACAO_BACKUP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Arquivo_backup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Horario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckb_migrar_cnpj = New System.Windows.Forms.CheckBox()
        Me.ckb_sqlserver_2014 = New MetroFramework.Controls.MetroCheckBox()
        Me.ckb_Formar_para_2014_x86 = New MetroFramework.Controls.MetroCheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ckb_recurso_avancado_002 = New MetroFramework.Controls.MetroCheckBox()
        Me.lbl_backup_a_ser_restaurado = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_legenda_mostrar = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbl_logicalnamemdf = New System.Windows.Forms.Label()
        Me.lbl_logicalnamelog = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        CType(Me.MetroGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.btn_fehcar.Location = New System.Drawing.Point(1184, 7)
        Me.btn_fehcar.Name = "btn_fehcar"
        Me.btn_fehcar.Size = New System.Drawing.Size(40, 40)
        Me.btn_fehcar.TabIndex = 545347076
        Me.btn_fehcar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_fehcar.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(9, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(223, 20)
        Me.Label11.TabIndex = 545347074
        Me.Label11.Text = "Lista de Backups disponíveis"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 23.0!)
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(4, -7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(442, 45)
        Me.Label12.TabIndex = 545347075
        Me.Label12.Text = "BACKUPS"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1231, 54)
        Me.Label4.TabIndex = 545347073
        '
        'MetroGrid1
        '
        Me.MetroGrid1.AllowUserToAddRows = False
        Me.MetroGrid1.AllowUserToDeleteRows = False
        Me.MetroGrid1.AllowUserToResizeColumns = False
        Me.MetroGrid1.AllowUserToResizeRows = False
        Me.MetroGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroGrid1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MetroGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MetroGrid1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.MetroGrid1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MetroGrid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.MetroGrid1.ColumnHeadersHeight = 36
        Me.MetroGrid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID_BACKUP, Me.CNPJ_EMITENTE, Me.DATA_BACKUP, Me.CHAVE_RESTATURACAO, Me.SITUACAO_BACKUP, Me.Arquivo_backup, Me.Horario})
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
        Me.MetroGrid1.Location = New System.Drawing.Point(15, 87)
        Me.MetroGrid1.MultiSelect = False
        Me.MetroGrid1.Name = "MetroGrid1"
        Me.MetroGrid1.ReadOnly = True
        Me.MetroGrid1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MetroGrid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.MetroGrid1.RowHeadersWidth = 36
        Me.MetroGrid1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.MetroGrid1.RowTemplate.Height = 25
        Me.MetroGrid1.RowTemplate.ReadOnly = True
        Me.MetroGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MetroGrid1.Size = New System.Drawing.Size(1188, 403)
        Me.MetroGrid1.Style = MetroFramework.MetroColorStyle.Blue
        Me.MetroGrid1.TabIndex = 545347077
        Me.MetroGrid1.Theme = MetroFramework.MetroThemeStyle.Light
        '
        'ID_BACKUP
        '
        Me.ID_BACKUP.HeaderText = "ID"
        Me.ID_BACKUP.Name = "ID_BACKUP"
        Me.ID_BACKUP.ReadOnly = True
        Me.ID_BACKUP.Visible = False
        '
        'CNPJ_EMITENTE
        '
        Me.CNPJ_EMITENTE.HeaderText = "CNPJ"
        Me.CNPJ_EMITENTE.Name = "CNPJ_EMITENTE"
        Me.CNPJ_EMITENTE.ReadOnly = True
        Me.CNPJ_EMITENTE.Width = 150
        '
        'DATA_BACKUP
        '
        Me.DATA_BACKUP.HeaderText = "DATA DO BACKUP"
        Me.DATA_BACKUP.Name = "DATA_BACKUP"
        Me.DATA_BACKUP.ReadOnly = True
        Me.DATA_BACKUP.Width = 130
        '
        'CHAVE_RESTATURACAO
        '
        Me.CHAVE_RESTATURACAO.HeaderText = "CHAVE DE RESTAURAÇÃO"
        Me.CHAVE_RESTATURACAO.Name = "CHAVE_RESTATURACAO"
        Me.CHAVE_RESTATURACAO.ReadOnly = True
        Me.CHAVE_RESTATURACAO.Width = 350
        '
        'SITUACAO_BACKUP
        '
        Me.SITUACAO_BACKUP.HeaderText = "SITUAÇÃO"
        Me.SITUACAO_BACKUP.Name = "SITUACAO_BACKUP"
        Me.SITUACAO_BACKUP.ReadOnly = True
        Me.SITUACAO_BACKUP.Width = 150
        '
        'Arquivo_backup
        '
        Me.Arquivo_backup.HeaderText = "ARQUIVO DE BACKUP"
        Me.Arquivo_backup.Name = "Arquivo_backup"
        Me.Arquivo_backup.ReadOnly = True
        Me.Arquivo_backup.Width = 400
        '
        'Horario
        '
        Me.Horario.HeaderText = "HORÁRIO"
        Me.Horario.Name = "Horario"
        Me.Horario.ReadOnly = True
        Me.Horario.Width = 80
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(964, 618)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(252, 47)
        Me.Button1.TabIndex = 545347102
        Me.Button1.Text = "Restaurar dados agora"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 15.0!)
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(964, 502)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(5, 88)
        Me.Button2.TabIndex = 545347210
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Font = New System.Drawing.Font("Arial Narrow", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(972, 502)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(236, 24)
        Me.Label19.TabIndex = 545347209
        Me.Label19.Text = "VERSÃO BANCO DE DADOS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 28)
        Me.Label1.TabIndex = 545347212
        Me.Label1.Text = "LISTA DE BACKUPS"
        '
        'ckb_migrar_cnpj
        '
        Me.ckb_migrar_cnpj.AutoSize = True
        Me.ckb_migrar_cnpj.Location = New System.Drawing.Point(964, 357)
        Me.ckb_migrar_cnpj.Name = "ckb_migrar_cnpj"
        Me.ckb_migrar_cnpj.Size = New System.Drawing.Size(136, 17)
        Me.ckb_migrar_cnpj.TabIndex = 545347218
        Me.ckb_migrar_cnpj.Text = "Migrar cnpj (Avançado)"
        Me.ckb_migrar_cnpj.UseVisualStyleBackColor = True
        Me.ckb_migrar_cnpj.Visible = False
        '
        'ckb_sqlserver_2014
        '
        Me.ckb_sqlserver_2014.AutoSize = True
        Me.ckb_sqlserver_2014.FontSize = MetroFramework.MetroCheckBoxSize.Tall
        Me.ckb_sqlserver_2014.Location = New System.Drawing.Point(618, 321)
        Me.ckb_sqlserver_2014.Name = "ckb_sqlserver_2014"
        Me.ckb_sqlserver_2014.Size = New System.Drawing.Size(291, 25)
        Me.ckb_sqlserver_2014.TabIndex = 545347220
        Me.ckb_sqlserver_2014.Text = "Forçar para sqlserver 2014 64bits"
        Me.ckb_sqlserver_2014.UseSelectable = True
        Me.ckb_sqlserver_2014.Visible = False
        '
        'ckb_Formar_para_2014_x86
        '
        Me.ckb_Formar_para_2014_x86.AutoSize = True
        Me.ckb_Formar_para_2014_x86.FontSize = MetroFramework.MetroCheckBoxSize.Tall
        Me.ckb_Formar_para_2014_x86.Location = New System.Drawing.Point(618, 286)
        Me.ckb_Formar_para_2014_x86.Name = "ckb_Formar_para_2014_x86"
        Me.ckb_Formar_para_2014_x86.Size = New System.Drawing.Size(258, 25)
        Me.ckb_Formar_para_2014_x86.TabIndex = 545347219
        Me.ckb_Formar_para_2014_x86.Text = "Forçar para S.o. X86 Bd 2014"
        Me.ckb_Formar_para_2014_x86.UseSelectable = True
        Me.ckb_Formar_para_2014_x86.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(129, 323)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(155, 17)
        Me.CheckBox2.TabIndex = 545347215
        Me.CheckBox2.Text = "Usar Arquivo backup Local"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(526, 193)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 50)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 545347217
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(528, 198)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(51, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 545347216
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'ckb_recurso_avancado_002
        '
        Me.ckb_recurso_avancado_002.AutoSize = True
        Me.ckb_recurso_avancado_002.FontSize = MetroFramework.MetroCheckBoxSize.Tall
        Me.ckb_recurso_avancado_002.Location = New System.Drawing.Point(361, 368)
        Me.ckb_recurso_avancado_002.Name = "ckb_recurso_avancado_002"
        Me.ckb_recurso_avancado_002.Size = New System.Drawing.Size(116, 25)
        Me.ckb_recurso_avancado_002.TabIndex = 545347221
        Me.ckb_recurso_avancado_002.Text = "Opção 002"
        Me.ckb_recurso_avancado_002.UseSelectable = True
        Me.ckb_recurso_avancado_002.Visible = False
        '
        'lbl_backup_a_ser_restaurado
        '
        Me.lbl_backup_a_ser_restaurado.AutoSize = True
        Me.lbl_backup_a_ser_restaurado.BackColor = System.Drawing.Color.White
        Me.lbl_backup_a_ser_restaurado.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lbl_backup_a_ser_restaurado.ForeColor = System.Drawing.Color.Black
        Me.lbl_backup_a_ser_restaurado.Location = New System.Drawing.Point(363, 471)
        Me.lbl_backup_a_ser_restaurado.Name = "lbl_backup_a_ser_restaurado"
        Me.lbl_backup_a_ser_restaurado.Size = New System.Drawing.Size(163, 19)
        Me.lbl_backup_a_ser_restaurado.TabIndex = 545347223
        Me.lbl_backup_a_ser_restaurado.Text = "Backup a ser restaurado :"
        Me.lbl_backup_a_ser_restaurado.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(194, 471)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 19)
        Me.Label2.TabIndex = 545347222
        Me.Label2.Text = "Backup a ser restaurado :"
        Me.Label2.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.Label5.Location = New System.Drawing.Point(971, 536)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(181, 24)
        Me.Label5.TabIndex = 545347207
        Me.Label5.Text = "Microsofit sqlserver"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.RadioButton1.Location = New System.Drawing.Point(975, 564)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(72, 28)
        Me.RadioButton1.TabIndex = 545347228
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "2014"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.RadioButton2.Location = New System.Drawing.Point(1053, 564)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 28)
        Me.RadioButton2.TabIndex = 545347229
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "2019"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.RadioButton3.Location = New System.Drawing.Point(1131, 564)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(72, 28)
        Me.RadioButton3.TabIndex = 545347230
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "2022"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'lbl_legenda_mostrar
        '
        Me.lbl_legenda_mostrar.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lbl_legenda_mostrar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_legenda_mostrar.Font = New System.Drawing.Font("Segoe UI", 40.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_legenda_mostrar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.lbl_legenda_mostrar.Location = New System.Drawing.Point(10, 84)
        Me.lbl_legenda_mostrar.Name = "lbl_legenda_mostrar"
        Me.lbl_legenda_mostrar.Size = New System.Drawing.Size(1206, 406)
        Me.lbl_legenda_mostrar.TabIndex = 545347231
        Me.lbl_legenda_mostrar.Text = "=) Buscando dados na Nuvem...."
        Me.lbl_legenda_mostrar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_legenda_mostrar.Visible = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(1126, 448)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 36)
        Me.Button3.TabIndex = 545347232
        Me.Button3.Text = "Sair"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Century Gothic", 15.0!)
        Me.Button4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(12, 521)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(5, 149)
        Me.Button4.TabIndex = 545347234
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(25, 517)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(248, 24)
        Me.Label7.TabIndex = 545347233
        Me.Label7.Text = "INFORMAÇÕES BACKUP FILE"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 18.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(24, 544)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 29)
        Me.Label3.TabIndex = 545347285
        Me.Label3.Text = "LogicalName mdf:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 18.0!)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(24, 573)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(163, 29)
        Me.Label8.TabIndex = 545347286
        Me.Label8.Text = "LogicalName log:"
        '
        'lbl_logicalnamemdf
        '
        Me.lbl_logicalnamemdf.AutoSize = True
        Me.lbl_logicalnamemdf.Font = New System.Drawing.Font("Arial Narrow", 18.0!)
        Me.lbl_logicalnamemdf.Location = New System.Drawing.Point(192, 544)
        Me.lbl_logicalnamemdf.Name = "lbl_logicalnamemdf"
        Me.lbl_logicalnamemdf.Size = New System.Drawing.Size(170, 29)
        Me.lbl_logicalnamemdf.TabIndex = 545347287
        Me.lbl_logicalnamemdf.Text = "LogicalName mdf:"
        '
        'lbl_logicalnamelog
        '
        Me.lbl_logicalnamelog.AutoSize = True
        Me.lbl_logicalnamelog.Font = New System.Drawing.Font("Arial Narrow", 18.0!)
        Me.lbl_logicalnamelog.Location = New System.Drawing.Point(192, 573)
        Me.lbl_logicalnamelog.Name = "lbl_logicalnamelog"
        Me.lbl_logicalnamelog.Size = New System.Drawing.Size(163, 29)
        Me.lbl_logicalnamelog.TabIndex = 545347288
        Me.lbl_logicalnamelog.Text = "LogicalName log:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial Narrow", 14.0!)
        Me.Label9.Location = New System.Drawing.Point(197, 644)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 23)
        Me.Label9.TabIndex = 545347292
        Me.Label9.Text = "LogicalName log:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 14.0!)
        Me.Label10.Location = New System.Drawing.Point(201, 611)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 23)
        Me.Label10.TabIndex = 545347291
        Me.Label10.Text = "LogicalName mdf:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 18.0!)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(23, 639)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(173, 29)
        Me.Label13.TabIndex = 545347290
        Me.Label13.Text = "PhysicalName log:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial Narrow", 18.0!)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(23, 607)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(180, 29)
        Me.Label14.TabIndex = 545347289
        Me.Label14.Text = "PhysicalName mdf:"
        '
        'frm_lista_backups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1229, 682)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.lbl_legenda_mostrar)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.MetroGrid1)
        Me.Controls.Add(Me.btn_fehcar)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ckb_migrar_cnpj)
        Me.Controls.Add(Me.ckb_sqlserver_2014)
        Me.Controls.Add(Me.ckb_Formar_para_2014_x86)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ckb_recurso_avancado_002)
        Me.Controls.Add(Me.lbl_backup_a_ser_restaurado)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl_logicalnamelog)
        Me.Controls.Add(Me.lbl_logicalnamemdf)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_lista_backups"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.MetroGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_fehcar As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents MetroGrid1 As MetroFramework.Controls.MetroGrid
    Friend WithEvents ID_BACKUP As DataGridViewTextBoxColumn
    Friend WithEvents CNPJ_EMITENTE As DataGridViewTextBoxColumn
    Friend WithEvents DATA_BACKUP As DataGridViewTextBoxColumn
    Friend WithEvents CHAVE_RESTATURACAO As DataGridViewTextBoxColumn
    Friend WithEvents SITUACAO_BACKUP As DataGridViewTextBoxColumn
    Friend WithEvents Arquivo_backup As DataGridViewTextBoxColumn
    Friend WithEvents Horario As DataGridViewTextBoxColumn
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ckb_migrar_cnpj As CheckBox
    Friend WithEvents ckb_sqlserver_2014 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents ckb_Formar_para_2014_x86 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ckb_recurso_avancado_002 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents lbl_backup_a_ser_restaurado As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lbl_legenda_mostrar As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lbl_logicalnamemdf As Label
    Friend WithEvents lbl_logicalnamelog As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
End Class
