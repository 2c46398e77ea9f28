<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT2412_問合せ
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lbl年月 = New System.Windows.Forms.Label()
        Me.txt年月From = New NnsTextBox.NnsTextBox()
        Me.lbl店舗 = New System.Windows.Forms.Label()
        Me.txt店舗From = New NnsTextBox.NnsTextBox()
        Me.lbl店舗から = New System.Windows.Forms.Label()
        Me.txt店舗To = New NnsTextBox.NnsTextBox()
        Me.lbl店舗NmFrom = New System.Windows.Forms.Label()
        Me.lbl店舗NmTo = New System.Windows.Forms.Label()
        Me.CntHP = New cntHaedPanel.cntHeadPanel()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.lbl部門 = New System.Windows.Forms.Label()
        Me.lblCond = New System.Windows.Forms.Label()
        Me.lbl年月From = New System.Windows.Forms.Label()
        Me.lbl年月To = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblZaiko = New System.Windows.Forms.Label()
        Me.lblRosu = New System.Windows.Forms.Label()
        Me.lblUri_T = New System.Windows.Forms.Label()
        Me.lblUri_S = New System.Windows.Forms.Label()
        Me.lblIdo = New System.Windows.Forms.Label()
        Me.lblHenpin = New System.Windows.Forms.Label()
        Me.lblSiire = New System.Windows.Forms.Label()
        Me.lblZaiko_S = New System.Windows.Forms.Label()
        Me.dgvMT2412 = New System.Windows.Forms.DataGridView()
        Me.TenpoCD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TenpoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZAIKO_S = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SIIRE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HENPIN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.URI_S = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.URI_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ROSU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZAIKO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbl部門Nm = New System.Windows.Forms.Label()
        Me.lblCondNm = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblDkin = New System.Windows.Forms.Label()
        Me.lblUkin = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblメーカーNm = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl仕入先Nm = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtcond = New System.Windows.Forms.Label()
        Me.txt部門 = New System.Windows.Forms.Label()
        Me.txtdkin = New System.Windows.Forms.Label()
        Me.txtukin = New System.Windows.Forms.Label()
        Me.txt最終仕入日 = New System.Windows.Forms.Label()
        Me.txt最終売上日 = New System.Windows.Forms.Label()
        Me.txt仕入先 = New System.Windows.Forms.Label()
        Me.txtメーカー = New System.Windows.Forms.Label()
        Me.txt備考 = New System.Windows.Forms.Label()
        Me.lbl備考 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvMT2412, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl年月
        '
        Me.lbl年月.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl年月.Location = New System.Drawing.Point(8, 94)
        Me.lbl年月.Name = "lbl年月"
        Me.lbl年月.Size = New System.Drawing.Size(88, 20)
        Me.lbl年月.TabIndex = 2
        Me.lbl年月.Text = "対象年月 :"
        Me.lbl年月.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt年月From
        '
        Me.txt年月From.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt年月From.Location = New System.Drawing.Point(96, 92)
        Me.txt年月From.Name = "txt年月From"
        Me.txt年月From.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txt年月From.NnsDecimal = 0
        Me.txt年月From.NnsDefault = ""
        Me.txt年月From.NnsErrValue = False
        Me.txt年月From.NnsExitCheck = True
        Me.txt年月From.NnsFormat = ""
        Me.txt年月From.NnsMaxByte = 32767
        Me.txt年月From.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txt年月From.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt年月From.NnsMode = CType(0, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txt年月From.NnsMsg = ""
        Me.txt年月From.NnsNextFocus = True
        Me.txt年月From.NnsOnlyChar = ""
        Me.txt年月From.NnsSelAll = True
        Me.txt年月From.Nnsﾏｲﾅｽ = False
        Me.txt年月From.ReadOnly = True
        Me.txt年月From.Size = New System.Drawing.Size(72, 22)
        Me.txt年月From.TabIndex = 3
        Me.txt年月From.TabStop = False
        Me.txt年月From.Text = "2007/04"
        Me.txt年月From.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl店舗
        '
        Me.lbl店舗.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl店舗.Location = New System.Drawing.Point(452, 94)
        Me.lbl店舗.Name = "lbl店舗"
        Me.lbl店舗.Size = New System.Drawing.Size(88, 20)
        Me.lbl店舗.TabIndex = 4
        Me.lbl店舗.Text = "店舗 :"
        Me.lbl店舗.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt店舗From
        '
        Me.txt店舗From.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt店舗From.Location = New System.Drawing.Point(540, 92)
        Me.txt店舗From.Name = "txt店舗From"
        Me.txt店舗From.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txt店舗From.NnsDecimal = 0
        Me.txt店舗From.NnsDefault = ""
        Me.txt店舗From.NnsErrValue = False
        Me.txt店舗From.NnsExitCheck = True
        Me.txt店舗From.NnsFormat = ""
        Me.txt店舗From.NnsMaxByte = 32767
        Me.txt店舗From.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txt店舗From.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt店舗From.NnsMode = CType(0, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txt店舗From.NnsMsg = ""
        Me.txt店舗From.NnsNextFocus = True
        Me.txt店舗From.NnsOnlyChar = ""
        Me.txt店舗From.NnsSelAll = True
        Me.txt店舗From.Nnsﾏｲﾅｽ = False
        Me.txt店舗From.ReadOnly = True
        Me.txt店舗From.Size = New System.Drawing.Size(72, 22)
        Me.txt店舗From.TabIndex = 5
        Me.txt店舗From.TabStop = False
        Me.txt店舗From.Text = "2007/04"
        Me.txt店舗From.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl店舗から
        '
        Me.lbl店舗から.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl店舗から.Location = New System.Drawing.Point(732, 94)
        Me.lbl店舗から.Name = "lbl店舗から"
        Me.lbl店舗から.Size = New System.Drawing.Size(24, 20)
        Me.lbl店舗から.TabIndex = 6
        Me.lbl店舗から.Text = "～"
        Me.lbl店舗から.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt店舗To
        '
        Me.txt店舗To.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt店舗To.Location = New System.Drawing.Point(756, 92)
        Me.txt店舗To.Name = "txt店舗To"
        Me.txt店舗To.NnsCharMode = CType(0, NnsTextBox.NnsTextBox.CHAR_MODE)
        Me.txt店舗To.NnsDecimal = 0
        Me.txt店舗To.NnsDefault = ""
        Me.txt店舗To.NnsErrValue = False
        Me.txt店舗To.NnsExitCheck = True
        Me.txt店舗To.NnsFormat = ""
        Me.txt店舗To.NnsMaxByte = 32767
        Me.txt店舗To.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txt店舗To.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt店舗To.NnsMode = CType(0, NnsTextBox.NnsTextBox.USE_MODE)
        Me.txt店舗To.NnsMsg = ""
        Me.txt店舗To.NnsNextFocus = True
        Me.txt店舗To.NnsOnlyChar = ""
        Me.txt店舗To.NnsSelAll = True
        Me.txt店舗To.Nnsﾏｲﾅｽ = False
        Me.txt店舗To.ReadOnly = True
        Me.txt店舗To.Size = New System.Drawing.Size(72, 22)
        Me.txt店舗To.TabIndex = 7
        Me.txt店舗To.TabStop = False
        Me.txt店舗To.Text = "2007/04"
        Me.txt店舗To.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl店舗NmFrom
        '
        Me.lbl店舗NmFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl店舗NmFrom.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl店舗NmFrom.Location = New System.Drawing.Point(612, 94)
        Me.lbl店舗NmFrom.Name = "lbl店舗NmFrom"
        Me.lbl店舗NmFrom.Size = New System.Drawing.Size(120, 20)
        Me.lbl店舗NmFrom.TabIndex = 8
        Me.lbl店舗NmFrom.Text = "対象年月 :"
        Me.lbl店舗NmFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl店舗NmTo
        '
        Me.lbl店舗NmTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl店舗NmTo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl店舗NmTo.Location = New System.Drawing.Point(828, 94)
        Me.lbl店舗NmTo.Name = "lbl店舗NmTo"
        Me.lbl店舗NmTo.Size = New System.Drawing.Size(120, 20)
        Me.lbl店舗NmTo.TabIndex = 9
        Me.lbl店舗NmTo.Text = "対象年月 :"
        Me.lbl店舗NmTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1008, 88)
        Me.CntHP.TabIndex = 10
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 620)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1016, 100)
        Me.CntFP.TabIndex = 11
        '
        'lbl部門
        '
        Me.lbl部門.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl部門.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl部門.Location = New System.Drawing.Point(82, 36)
        Me.lbl部門.Name = "lbl部門"
        Me.lbl部門.Size = New System.Drawing.Size(68, 18)
        Me.lbl部門.TabIndex = 12
        Me.lbl部門.Text = "部門 :"
        Me.lbl部門.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCond
        '
        Me.lblCond.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCond.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCond.Location = New System.Drawing.Point(20, 16)
        Me.lblCond.Name = "lblCond"
        Me.lblCond.Size = New System.Drawing.Size(62, 20)
        Me.lblCond.TabIndex = 18
        Me.lblCond.Text = "商品 :"
        Me.lblCond.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl年月From
        '
        Me.lbl年月From.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl年月From.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl年月From.Location = New System.Drawing.Point(168, 94)
        Me.lbl年月From.Name = "lbl年月From"
        Me.lbl年月From.Size = New System.Drawing.Size(120, 20)
        Me.lbl年月From.TabIndex = 22
        Me.lbl年月From.Text = "対象年月 :"
        Me.lbl年月From.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl年月To
        '
        Me.lbl年月To.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl年月To.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl年月To.Location = New System.Drawing.Point(312, 94)
        Me.lbl年月To.Name = "lbl年月To"
        Me.lbl年月To.Size = New System.Drawing.Size(120, 20)
        Me.lbl年月To.TabIndex = 23
        Me.lbl年月To.Text = "対象年月 :"
        Me.lbl年月To.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(288, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "～"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblZaiko)
        Me.GroupBox1.Controls.Add(Me.lblRosu)
        Me.GroupBox1.Controls.Add(Me.lblUri_T)
        Me.GroupBox1.Controls.Add(Me.lblUri_S)
        Me.GroupBox1.Controls.Add(Me.lblIdo)
        Me.GroupBox1.Controls.Add(Me.lblHenpin)
        Me.GroupBox1.Controls.Add(Me.lblSiire)
        Me.GroupBox1.Controls.Add(Me.lblZaiko_S)
        Me.GroupBox1.Controls.Add(Me.dgvMT2412)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 206)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(986, 410)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(192, 380)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 25)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "全店合計 : "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZaiko
        '
        Me.lblZaiko.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblZaiko.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZaiko.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZaiko.Location = New System.Drawing.Point(872, 380)
        Me.lblZaiko.Name = "lblZaiko"
        Me.lblZaiko.Size = New System.Drawing.Size(80, 25)
        Me.lblZaiko.TabIndex = 8
        Me.lblZaiko.Text = "3456,123"
        Me.lblZaiko.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRosu
        '
        Me.lblRosu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRosu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRosu.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRosu.Location = New System.Drawing.Point(792, 380)
        Me.lblRosu.Name = "lblRosu"
        Me.lblRosu.Size = New System.Drawing.Size(80, 25)
        Me.lblRosu.TabIndex = 7
        Me.lblRosu.Text = "3456,123"
        Me.lblRosu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUri_T
        '
        Me.lblUri_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblUri_T.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUri_T.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblUri_T.Location = New System.Drawing.Point(712, 380)
        Me.lblUri_T.Name = "lblUri_T"
        Me.lblUri_T.Size = New System.Drawing.Size(80, 25)
        Me.lblUri_T.TabIndex = 6
        Me.lblUri_T.Text = "3456,123"
        Me.lblUri_T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUri_S
        '
        Me.lblUri_S.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblUri_S.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUri_S.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblUri_S.Location = New System.Drawing.Point(632, 380)
        Me.lblUri_S.Name = "lblUri_S"
        Me.lblUri_S.Size = New System.Drawing.Size(80, 25)
        Me.lblUri_S.TabIndex = 5
        Me.lblUri_S.Text = "3456,123"
        Me.lblUri_S.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIdo
        '
        Me.lblIdo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblIdo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIdo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIdo.Location = New System.Drawing.Point(552, 380)
        Me.lblIdo.Name = "lblIdo"
        Me.lblIdo.Size = New System.Drawing.Size(80, 25)
        Me.lblIdo.TabIndex = 4
        Me.lblIdo.Text = "3456,123"
        Me.lblIdo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHenpin
        '
        Me.lblHenpin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHenpin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHenpin.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHenpin.Location = New System.Drawing.Point(472, 380)
        Me.lblHenpin.Name = "lblHenpin"
        Me.lblHenpin.Size = New System.Drawing.Size(80, 25)
        Me.lblHenpin.TabIndex = 3
        Me.lblHenpin.Text = "3456,123"
        Me.lblHenpin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSiire
        '
        Me.lblSiire.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSiire.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSiire.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSiire.Location = New System.Drawing.Point(392, 380)
        Me.lblSiire.Name = "lblSiire"
        Me.lblSiire.Size = New System.Drawing.Size(80, 25)
        Me.lblSiire.TabIndex = 2
        Me.lblSiire.Text = "3456,123"
        Me.lblSiire.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZaiko_S
        '
        Me.lblZaiko_S.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblZaiko_S.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZaiko_S.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZaiko_S.Location = New System.Drawing.Point(312, 380)
        Me.lblZaiko_S.Name = "lblZaiko_S"
        Me.lblZaiko_S.Size = New System.Drawing.Size(80, 25)
        Me.lblZaiko_S.TabIndex = 1
        Me.lblZaiko_S.Text = "0"
        Me.lblZaiko_S.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvMT2412
        '
        Me.dgvMT2412.AllowUserToAddRows = False
        Me.dgvMT2412.AllowUserToDeleteRows = False
        Me.dgvMT2412.AllowUserToResizeColumns = False
        Me.dgvMT2412.AllowUserToResizeRows = False
        Me.dgvMT2412.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMT2412.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvMT2412.ColumnHeadersHeight = 25
        Me.dgvMT2412.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMT2412.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TenpoCD, Me.TenpoNm, Me.ZAIKO_S, Me.SIIRE, Me.HENPIN, Me.IDO, Me.URI_S, Me.URI_T, Me.ROSU, Me.ZAIKO})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMT2412.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgvMT2412.Location = New System.Drawing.Point(8, 14)
        Me.dgvMT2412.MultiSelect = False
        Me.dgvMT2412.Name = "dgvMT2412"
        Me.dgvMT2412.ReadOnly = True
        Me.dgvMT2412.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMT2412.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMT2412.RowHeadersVisible = False
        Me.dgvMT2412.RowHeadersWidth = 60
        Me.dgvMT2412.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMT2412.RowTemplate.Height = 22
        Me.dgvMT2412.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMT2412.Size = New System.Drawing.Size(952, 362)
        Me.dgvMT2412.TabIndex = 1
        '
        'TenpoCD
        '
        Me.TenpoCD.DataPropertyName = "TENPOCD"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.Format = "####0"
        DataGridViewCellStyle2.NullValue = "0"
        Me.TenpoCD.DefaultCellStyle = DataGridViewCellStyle2
        Me.TenpoCD.HeaderText = "店舗番号"
        Me.TenpoCD.Name = "TenpoCD"
        Me.TenpoCD.ReadOnly = True
        Me.TenpoCD.Width = 65
        '
        'TenpoNm
        '
        Me.TenpoNm.DataPropertyName = "TENPONM"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TenpoNm.DefaultCellStyle = DataGridViewCellStyle3
        Me.TenpoNm.HeaderText = "店舗名称"
        Me.TenpoNm.Name = "TenpoNm"
        Me.TenpoNm.ReadOnly = True
        Me.TenpoNm.Width = 238
        '
        'ZAIKO_S
        '
        Me.ZAIKO_S.DataPropertyName = "ZAIKO_S"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.Format = "###,###,##0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.ZAIKO_S.DefaultCellStyle = DataGridViewCellStyle4
        Me.ZAIKO_S.HeaderText = "開始在庫"
        Me.ZAIKO_S.Name = "ZAIKO_S"
        Me.ZAIKO_S.ReadOnly = True
        Me.ZAIKO_S.Width = 80
        '
        'SIIRE
        '
        Me.SIIRE.DataPropertyName = "SIIRE"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.Format = "###,###,##0"
        DataGridViewCellStyle5.NullValue = "0"
        Me.SIIRE.DefaultCellStyle = DataGridViewCellStyle5
        Me.SIIRE.HeaderText = "仕入数"
        Me.SIIRE.Name = "SIIRE"
        Me.SIIRE.ReadOnly = True
        Me.SIIRE.Width = 80
        '
        'HENPIN
        '
        Me.HENPIN.DataPropertyName = "HENPIN"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.Format = "###,###,##0"
        DataGridViewCellStyle6.NullValue = "0"
        Me.HENPIN.DefaultCellStyle = DataGridViewCellStyle6
        Me.HENPIN.HeaderText = "返品"
        Me.HENPIN.Name = "HENPIN"
        Me.HENPIN.ReadOnly = True
        Me.HENPIN.Width = 80
        '
        'IDO
        '
        Me.IDO.DataPropertyName = "IDO"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.Format = "###,###,##0"
        DataGridViewCellStyle8.NullValue = "0"
        Me.IDO.DefaultCellStyle = DataGridViewCellStyle8
        Me.IDO.HeaderText = "移動"
        Me.IDO.Name = "IDO"
        Me.IDO.ReadOnly = True
        Me.IDO.Width = 80
        '
        'URI_S
        '
        Me.URI_S.DataPropertyName = "URI_S"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.Format = "###,###,##0"
        DataGridViewCellStyle9.NullValue = "0"
        Me.URI_S.DefaultCellStyle = DataGridViewCellStyle9
        Me.URI_S.HeaderText = "売上(定)"
        Me.URI_S.Name = "URI_S"
        Me.URI_S.ReadOnly = True
        Me.URI_S.Width = 80
        '
        'URI_T
        '
        Me.URI_T.DataPropertyName = "URI_T"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle13.Format = "###,###,##0"
        DataGridViewCellStyle13.NullValue = "0"
        Me.URI_T.DefaultCellStyle = DataGridViewCellStyle13
        Me.URI_T.HeaderText = "売上(特)"
        Me.URI_T.Name = "URI_T"
        Me.URI_T.ReadOnly = True
        Me.URI_T.Width = 80
        '
        'ROSU
        '
        Me.ROSU.DataPropertyName = "ROSU"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.Format = "###,###,##0"
        DataGridViewCellStyle10.NullValue = "0"
        Me.ROSU.DefaultCellStyle = DataGridViewCellStyle10
        Me.ROSU.HeaderText = "棚卸ロス"
        Me.ROSU.Name = "ROSU"
        Me.ROSU.ReadOnly = True
        Me.ROSU.Width = 80
        '
        'ZAIKO
        '
        Me.ZAIKO.DataPropertyName = "ZAIKO"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.Format = "###,###,##0"
        DataGridViewCellStyle11.NullValue = "0"
        Me.ZAIKO.DefaultCellStyle = DataGridViewCellStyle11
        Me.ZAIKO.HeaderText = "在庫数"
        Me.ZAIKO.Name = "ZAIKO"
        Me.ZAIKO.ReadOnly = True
        Me.ZAIKO.Width = 80
        '
        'lbl部門Nm
        '
        Me.lbl部門Nm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl部門Nm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl部門Nm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl部門Nm.Location = New System.Drawing.Point(208, 36)
        Me.lbl部門Nm.Name = "lbl部門Nm"
        Me.lbl部門Nm.Size = New System.Drawing.Size(284, 18)
        Me.lbl部門Nm.TabIndex = 16
        Me.lbl部門Nm.Text = "対象年月 :"
        Me.lbl部門Nm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCondNm
        '
        Me.lblCondNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCondNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCondNm.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCondNm.Location = New System.Drawing.Point(208, 16)
        Me.lblCondNm.Name = "lblCondNm"
        Me.lblCondNm.Size = New System.Drawing.Size(284, 20)
        Me.lblCondNm.TabIndex = 20
        Me.lblCondNm.Text = "対象年月 :"
        Me.lblCondNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt備考)
        Me.GroupBox2.Controls.Add(Me.lbl備考)
        Me.GroupBox2.Controls.Add(Me.txtメーカー)
        Me.GroupBox2.Controls.Add(Me.txt仕入先)
        Me.GroupBox2.Controls.Add(Me.txt最終売上日)
        Me.GroupBox2.Controls.Add(Me.txt最終仕入日)
        Me.GroupBox2.Controls.Add(Me.txtukin)
        Me.GroupBox2.Controls.Add(Me.txtdkin)
        Me.GroupBox2.Controls.Add(Me.txt部門)
        Me.GroupBox2.Controls.Add(Me.txtcond)
        Me.GroupBox2.Controls.Add(Me.lblDkin)
        Me.GroupBox2.Controls.Add(Me.lblUkin)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblメーカーNm)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.lbl仕入先Nm)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblCondNm)
        Me.GroupBox2.Controls.Add(Me.lbl部門Nm)
        Me.GroupBox2.Controls.Add(Me.lblCond)
        Me.GroupBox2.Controls.Add(Me.lbl部門)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(982, 88)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        '
        'lblDkin
        '
        Me.lblDkin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDkin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDkin.Location = New System.Drawing.Point(208, 54)
        Me.lblDkin.Name = "lblDkin"
        Me.lblDkin.Size = New System.Drawing.Size(60, 15)
        Me.lblDkin.TabIndex = 35
        Me.lblDkin.Text = "原単価 :"
        Me.lblDkin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUkin
        '
        Me.lblUkin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUkin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblUkin.Location = New System.Drawing.Point(208, 70)
        Me.lblUkin.Name = "lblUkin"
        Me.lblUkin.Size = New System.Drawing.Size(60, 15)
        Me.lblUkin.TabIndex = 33
        Me.lblUkin.Text = "売単価 :"
        Me.lblUkin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(328, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 15)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "最終販売日 :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(328, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 15)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "最終仕入日 :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblメーカーNm
        '
        Me.lblメーカーNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblメーカーNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblメーカーNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblメーカーNm.Location = New System.Drawing.Point(666, 36)
        Me.lblメーカーNm.Name = "lblメーカーNm"
        Me.lblメーカーNm.Size = New System.Drawing.Size(284, 18)
        Me.lblメーカーNm.TabIndex = 26
        Me.lblメーカーNm.Text = "対象年月 :"
        Me.lblメーカーNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(502, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 18)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "メーカー :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl仕入先Nm
        '
        Me.lbl仕入先Nm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl仕入先Nm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl仕入先Nm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl仕入先Nm.Location = New System.Drawing.Point(666, 18)
        Me.lbl仕入先Nm.Name = "lbl仕入先Nm"
        Me.lbl仕入先Nm.Size = New System.Drawing.Size(284, 18)
        Me.lbl仕入先Nm.TabIndex = 23
        Me.lbl仕入先Nm.Text = "対象年月 :"
        Me.lbl仕入先Nm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(502, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 18)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "仕入先 :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtcond
        '
        Me.txtcond.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtcond.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtcond.Location = New System.Drawing.Point(82, 16)
        Me.txtcond.Name = "txtcond"
        Me.txtcond.Size = New System.Drawing.Size(126, 20)
        Me.txtcond.TabIndex = 37
        Me.txtcond.Text = "1234567890123"
        Me.txtcond.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt部門
        '
        Me.txt部門.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txt部門.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt部門.Location = New System.Drawing.Point(148, 36)
        Me.txt部門.Name = "txt部門"
        Me.txt部門.Size = New System.Drawing.Size(60, 18)
        Me.txt部門.TabIndex = 38
        Me.txt部門.Text = "1234"
        Me.txt部門.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdkin
        '
        Me.txtdkin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtdkin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtdkin.Location = New System.Drawing.Point(268, 54)
        Me.txtdkin.Name = "txtdkin"
        Me.txtdkin.Size = New System.Drawing.Size(60, 15)
        Me.txtdkin.TabIndex = 39
        Me.txtdkin.Text = "1234"
        Me.txtdkin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtukin
        '
        Me.txtukin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtukin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtukin.Location = New System.Drawing.Point(268, 70)
        Me.txtukin.Name = "txtukin"
        Me.txtukin.Size = New System.Drawing.Size(60, 15)
        Me.txtukin.TabIndex = 40
        Me.txtukin.Text = "1234"
        Me.txtukin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt最終仕入日
        '
        Me.txt最終仕入日.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txt最終仕入日.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt最終仕入日.Location = New System.Drawing.Point(412, 54)
        Me.txt最終仕入日.Name = "txt最終仕入日"
        Me.txt最終仕入日.Size = New System.Drawing.Size(80, 15)
        Me.txt最終仕入日.TabIndex = 41
        Me.txt最終仕入日.Text = "1234/56/78"
        Me.txt最終仕入日.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt最終売上日
        '
        Me.txt最終売上日.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txt最終売上日.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt最終売上日.Location = New System.Drawing.Point(412, 70)
        Me.txt最終売上日.Name = "txt最終売上日"
        Me.txt最終売上日.Size = New System.Drawing.Size(80, 15)
        Me.txt最終売上日.TabIndex = 42
        Me.txt最終売上日.Text = "1234/56/78"
        Me.txt最終売上日.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt仕入先
        '
        Me.txt仕入先.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txt仕入先.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt仕入先.Location = New System.Drawing.Point(592, 18)
        Me.txt仕入先.Name = "txt仕入先"
        Me.txt仕入先.Size = New System.Drawing.Size(74, 18)
        Me.txt仕入先.TabIndex = 43
        Me.txt仕入先.Text = "仕入先 :"
        Me.txt仕入先.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtメーカー
        '
        Me.txtメーカー.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtメーカー.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtメーカー.Location = New System.Drawing.Point(592, 36)
        Me.txtメーカー.Name = "txtメーカー"
        Me.txtメーカー.Size = New System.Drawing.Size(74, 18)
        Me.txtメーカー.TabIndex = 44
        Me.txtメーカー.Text = "仕入先 :"
        Me.txtメーカー.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt備考
        '
        Me.txt備考.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txt備考.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txt備考.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt備考.Location = New System.Drawing.Point(592, 54)
        Me.txt備考.Name = "txt備考"
        Me.txt備考.Size = New System.Drawing.Size(358, 18)
        Me.txt備考.TabIndex = 46
        Me.txt備考.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txt備考.Visible = False
        '
        'lbl備考
        '
        Me.lbl備考.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl備考.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl備考.Location = New System.Drawing.Point(502, 54)
        Me.lbl備考.Name = "lbl備考"
        Me.lbl備考.Size = New System.Drawing.Size(90, 18)
        Me.lbl備考.TabIndex = 45
        Me.lbl備考.Text = "備考 :"
        Me.lbl備考.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl備考.Visible = False
        '
        'FrmMT2412_問合せ
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lbl年月To)
        Me.Controls.Add(Me.lbl年月From)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.lbl店舗NmTo)
        Me.Controls.Add(Me.lbl店舗NmFrom)
        Me.Controls.Add(Me.txt店舗To)
        Me.Controls.Add(Me.lbl店舗から)
        Me.Controls.Add(Me.txt店舗From)
        Me.Controls.Add(Me.lbl店舗)
        Me.Controls.Add(Me.txt年月From)
        Me.Controls.Add(Me.lbl年月)
        Me.KeyPreview = True
        Me.Name = "FrmMT2412_問合せ"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMT2412_問合せ"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvMT2412, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl年月 As System.Windows.Forms.Label
    Friend WithEvents txt年月From As NnsTextBox.NnsTextBox
    Friend WithEvents lbl店舗 As System.Windows.Forms.Label
    Friend WithEvents txt店舗From As NnsTextBox.NnsTextBox
    Friend WithEvents lbl店舗から As System.Windows.Forms.Label
    Friend WithEvents txt店舗To As NnsTextBox.NnsTextBox
    Friend WithEvents lbl店舗NmFrom As System.Windows.Forms.Label
    Friend WithEvents lbl店舗NmTo As System.Windows.Forms.Label
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents lbl部門 As System.Windows.Forms.Label
    Friend WithEvents lblCond As System.Windows.Forms.Label
    Friend WithEvents lbl年月From As System.Windows.Forms.Label
    Friend WithEvents lbl年月To As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMT2412 As System.Windows.Forms.DataGridView
    Friend WithEvents lblZaiko_S As System.Windows.Forms.Label
    Friend WithEvents lblZaiko As System.Windows.Forms.Label
    Friend WithEvents lblRosu As System.Windows.Forms.Label
    Friend WithEvents lblUri_T As System.Windows.Forms.Label
    Friend WithEvents lblUri_S As System.Windows.Forms.Label
    Friend WithEvents lblIdo As System.Windows.Forms.Label
    Friend WithEvents lblHenpin As System.Windows.Forms.Label
    Friend WithEvents lblSiire As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbl部門Nm As System.Windows.Forms.Label
    Friend WithEvents lblCondNm As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblメーカーNm As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl仕入先Nm As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDkin As System.Windows.Forms.Label
    Friend WithEvents lblUkin As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TenpoCD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TenpoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZAIKO_S As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SIIRE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HENPIN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents URI_S As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents URI_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ROSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZAIKO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txt部門 As System.Windows.Forms.Label
    Friend WithEvents txtcond As System.Windows.Forms.Label
    Friend WithEvents txtdkin As System.Windows.Forms.Label
    Friend WithEvents txt最終仕入日 As System.Windows.Forms.Label
    Friend WithEvents txtukin As System.Windows.Forms.Label
    Friend WithEvents txt備考 As System.Windows.Forms.Label
    Friend WithEvents lbl備考 As System.Windows.Forms.Label
    Friend WithEvents txtメーカー As System.Windows.Forms.Label
    Friend WithEvents txt仕入先 As System.Windows.Forms.Label
    Friend WithEvents txt最終売上日 As System.Windows.Forms.Label
End Class
