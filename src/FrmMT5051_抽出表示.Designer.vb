<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT5051_抽出表示
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CntFP1 = New cntFkeyPanel.cntFkeyPanel
        Me.CntHP1 = New cntHaedPanel.cntHeadPanel
        Me.dgvMT5051 = New System.Windows.Forms.DataGridView
        Me.lblTENPO_T = New System.Windows.Forms.Label
        Me.txtTenpo_T = New NnsTextBox.NnsTextBox
        Me.lblTENPO_F = New System.Windows.Forms.Label
        Me.txtTenpo_F = New NnsTextBox.NnsTextBox
        Me.lblTenpokara = New System.Windows.Forms.Label
        Me.lblTENPO = New System.Windows.Forms.Label
        Me.lblBUMON_T = New System.Windows.Forms.Label
        Me.txtBUMON_T = New NnsTextBox.NnsTextBox
        Me.lblBUMON_F = New System.Windows.Forms.Label
        Me.txtBUMON_F = New NnsTextBox.NnsTextBox
        Me.lblBUMONkara = New System.Windows.Forms.Label
        Me.lblBUMON = New System.Windows.Forms.Label
        Me.lblSIIRE_T = New System.Windows.Forms.Label
        Me.txtSIIRE_T = New NnsTextBox.NnsTextBox
        Me.lblSIIRE_F = New System.Windows.Forms.Label
        Me.txtSIIRE_F = New NnsTextBox.NnsTextBox
        Me.lblSIIREkara = New System.Windows.Forms.Label
        Me.lblSIIRE = New System.Windows.Forms.Label
        Me.lblMAKER_T = New System.Windows.Forms.Label
        Me.txtMAKER_T = New NnsTextBox.NnsTextBox
        Me.lblMAKER_F = New System.Windows.Forms.Label
        Me.txtMAKER_F = New NnsTextBox.NnsTextBox
        Me.lblMAKERkara = New System.Windows.Forms.Label
        Me.lblMAKER = New System.Windows.Forms.Label
        Me.lblJAN_T = New System.Windows.Forms.Label
        Me.txtJAN_T = New NnsTextBox.NnsTextBox
        Me.lblJAN_F = New System.Windows.Forms.Label
        Me.txtJAN_F = New NnsTextBox.NnsTextBox
        Me.lblJANkara = New System.Windows.Forms.Label
        Me.lblJAN = New System.Windows.Forms.Label
        Me.lblKYAKU_T = New System.Windows.Forms.Label
        Me.txtKYAKU_T = New NnsTextBox.NnsTextBox
        Me.lblKYAKU_F = New System.Windows.Forms.Label
        Me.txtKYAKU_F = New NnsTextBox.NnsTextBox
        Me.lblKYAKUkara = New System.Windows.Forms.Label
        Me.lblKYAKU = New System.Windows.Forms.Label
        Me.txtDATE_T = New NnsTextBox.NnsTextBox
        Me.txtDATE_F = New NnsTextBox.NnsTextBox
        Me.lblDATEkara = New System.Windows.Forms.Label
        Me.lblDATE = New System.Windows.Forms.Label
        Me.lblSELECTNM = New System.Windows.Forms.Label
        Me.lblSelect = New System.Windows.Forms.Label
        Me.lblSELECTCD = New System.Windows.Forms.Label
        Me.SDATE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KUBNNM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TENPO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TENPONM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.REGNO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DENP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KYAKU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BUMON = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JAN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KOSU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UKIN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.URKEI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NEBK = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DISP = New System.Windows.Forms.DataGridViewButtonColumn
        Me.BUMONNM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JANNM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SUBNM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KUBN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UTIME = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvMT5051, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntFP1
        '
        Me.CntFP1.Location = New System.Drawing.Point(0, 608)
        Me.CntFP1.Name = "CntFP1"
        Me.CntFP1.Size = New System.Drawing.Size(1016, 100)
        Me.CntFP1.TabIndex = 0
        '
        'CntHP1
        '
        Me.CntHP1.Location = New System.Drawing.Point(0, 0)
        Me.CntHP1.Name = "CntHP1"
        Me.CntHP1.Size = New System.Drawing.Size(1012, 100)
        Me.CntHP1.TabIndex = 1
        '
        'dgvMT5051
        '
        Me.dgvMT5051.AllowUserToAddRows = False
        Me.dgvMT5051.AllowUserToDeleteRows = False
        Me.dgvMT5051.AllowUserToResizeColumns = False
        Me.dgvMT5051.AllowUserToResizeRows = False
        Me.dgvMT5051.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle77.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle77.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle77.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle77.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle77.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle77.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle77.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMT5051.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle77
        Me.dgvMT5051.ColumnHeadersHeight = 25
        Me.dgvMT5051.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMT5051.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SDATE, Me.KUBNNM, Me.TENPO, Me.TENPONM, Me.REGNO, Me.DENP, Me.KYAKU, Me.BUMON, Me.JAN, Me.KOSU, Me.UKIN, Me.URKEI, Me.NEBK, Me.DISP, Me.BUMONNM, Me.JANNM, Me.SUBNM, Me.KUBN, Me.UTIME})
        Me.dgvMT5051.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.dgvMT5051.Location = New System.Drawing.Point(0, 196)
        Me.dgvMT5051.MultiSelect = False
        Me.dgvMT5051.Name = "dgvMT5051"
        Me.dgvMT5051.ReadOnly = True
        Me.dgvMT5051.RowHeadersVisible = False
        Me.dgvMT5051.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMT5051.RowTemplate.Height = 21
        Me.dgvMT5051.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMT5051.Size = New System.Drawing.Size(992, 404)
        Me.dgvMT5051.TabIndex = 2
        '
        'lblTENPO_T
        '
        Me.lblTENPO_T.AllowDrop = True
        Me.lblTENPO_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTENPO_T.AutoEllipsis = True
        Me.lblTENPO_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTENPO_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTENPO_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTENPO_T.Location = New System.Drawing.Point(364, 108)
        Me.lblTENPO_T.Name = "lblTENPO_T"
        Me.lblTENPO_T.Size = New System.Drawing.Size(140, 18)
        Me.lblTENPO_T.TabIndex = 106
        Me.lblTENPO_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTenpo_T
        '
        Me.txtTenpo_T.AllowDrop = True
        Me.txtTenpo_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTenpo_T.Location = New System.Drawing.Point(304, 108)
        Me.txtTenpo_T.MaxLength = 5
        Me.txtTenpo_T.Name = "txtTenpo_T"
        Me.txtTenpo_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtTenpo_T.NnsDecimal = 0
        Me.txtTenpo_T.NnsDefault = ""
        Me.txtTenpo_T.NnsErrValue = False
        Me.txtTenpo_T.NnsExitCheck = True
        Me.txtTenpo_T.NnsFormat = ""
        Me.txtTenpo_T.NnsMaxByte = 5
        Me.txtTenpo_T.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtTenpo_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenpo_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtTenpo_T.NnsMsg = "桁数オーバーです"
        Me.txtTenpo_T.NnsNextFocus = True
        Me.txtTenpo_T.NnsOnlyChar = ""
        Me.txtTenpo_T.NnsSelAll = True
        Me.txtTenpo_T.Nnsﾏｲﾅｽ = False
        Me.txtTenpo_T.ReadOnly = True
        Me.txtTenpo_T.Size = New System.Drawing.Size(60, 18)
        Me.txtTenpo_T.TabIndex = 102
        Me.txtTenpo_T.Tag = "2"
        Me.txtTenpo_T.Text = "99999"
        Me.txtTenpo_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTENPO_F
        '
        Me.lblTENPO_F.AllowDrop = True
        Me.lblTENPO_F.AutoEllipsis = True
        Me.lblTENPO_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTENPO_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTENPO_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTENPO_F.Location = New System.Drawing.Point(144, 108)
        Me.lblTENPO_F.Name = "lblTENPO_F"
        Me.lblTENPO_F.Size = New System.Drawing.Size(140, 18)
        Me.lblTENPO_F.TabIndex = 105
        Me.lblTENPO_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTenpo_F
        '
        Me.txtTenpo_F.AllowDrop = True
        Me.txtTenpo_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTenpo_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTenpo_F.Location = New System.Drawing.Point(84, 108)
        Me.txtTenpo_F.MaxLength = 5
        Me.txtTenpo_F.Name = "txtTenpo_F"
        Me.txtTenpo_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtTenpo_F.NnsDecimal = 0
        Me.txtTenpo_F.NnsDefault = ""
        Me.txtTenpo_F.NnsErrValue = False
        Me.txtTenpo_F.NnsExitCheck = True
        Me.txtTenpo_F.NnsFormat = ""
        Me.txtTenpo_F.NnsMaxByte = 5
        Me.txtTenpo_F.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtTenpo_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenpo_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtTenpo_F.NnsMsg = "桁数オーバーです"
        Me.txtTenpo_F.NnsNextFocus = True
        Me.txtTenpo_F.NnsOnlyChar = ""
        Me.txtTenpo_F.NnsSelAll = True
        Me.txtTenpo_F.Nnsﾏｲﾅｽ = False
        Me.txtTenpo_F.ReadOnly = True
        Me.txtTenpo_F.Size = New System.Drawing.Size(60, 18)
        Me.txtTenpo_F.TabIndex = 101
        Me.txtTenpo_F.Tag = "1"
        Me.txtTenpo_F.Text = "12345678901234"
        Me.txtTenpo_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTenpokara
        '
        Me.lblTenpokara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpokara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpokara.Location = New System.Drawing.Point(284, 108)
        Me.lblTenpokara.Name = "lblTenpokara"
        Me.lblTenpokara.Size = New System.Drawing.Size(18, 18)
        Me.lblTenpokara.TabIndex = 104
        Me.lblTenpokara.Text = "～"
        Me.lblTenpokara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTENPO
        '
        Me.lblTENPO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTENPO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTENPO.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTENPO.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTENPO.Location = New System.Drawing.Point(12, 108)
        Me.lblTENPO.Name = "lblTENPO"
        Me.lblTENPO.Size = New System.Drawing.Size(70, 18)
        Me.lblTENPO.TabIndex = 103
        Me.lblTENPO.Text = "店舗*:"
        Me.lblTENPO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBUMON_T
        '
        Me.lblBUMON_T.AllowDrop = True
        Me.lblBUMON_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblBUMON_T.AutoEllipsis = True
        Me.lblBUMON_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBUMON_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMON_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMON_T.Location = New System.Drawing.Point(364, 128)
        Me.lblBUMON_T.Name = "lblBUMON_T"
        Me.lblBUMON_T.Size = New System.Drawing.Size(140, 18)
        Me.lblBUMON_T.TabIndex = 112
        Me.lblBUMON_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBUMON_T
        '
        Me.txtBUMON_T.AllowDrop = True
        Me.txtBUMON_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUMON_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUMON_T.Location = New System.Drawing.Point(304, 128)
        Me.txtBUMON_T.MaxLength = 5
        Me.txtBUMON_T.Name = "txtBUMON_T"
        Me.txtBUMON_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtBUMON_T.NnsDecimal = 0
        Me.txtBUMON_T.NnsDefault = ""
        Me.txtBUMON_T.NnsErrValue = False
        Me.txtBUMON_T.NnsExitCheck = True
        Me.txtBUMON_T.NnsFormat = ""
        Me.txtBUMON_T.NnsMaxByte = 5
        Me.txtBUMON_T.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtBUMON_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBUMON_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtBUMON_T.NnsMsg = "桁数オーバーです"
        Me.txtBUMON_T.NnsNextFocus = True
        Me.txtBUMON_T.NnsOnlyChar = ""
        Me.txtBUMON_T.NnsSelAll = True
        Me.txtBUMON_T.Nnsﾏｲﾅｽ = False
        Me.txtBUMON_T.ReadOnly = True
        Me.txtBUMON_T.Size = New System.Drawing.Size(60, 18)
        Me.txtBUMON_T.TabIndex = 108
        Me.txtBUMON_T.Tag = "2"
        Me.txtBUMON_T.Text = "99999"
        Me.txtBUMON_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBUMON_F
        '
        Me.lblBUMON_F.AllowDrop = True
        Me.lblBUMON_F.AutoEllipsis = True
        Me.lblBUMON_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBUMON_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMON_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMON_F.Location = New System.Drawing.Point(144, 128)
        Me.lblBUMON_F.Name = "lblBUMON_F"
        Me.lblBUMON_F.Size = New System.Drawing.Size(140, 18)
        Me.lblBUMON_F.TabIndex = 111
        Me.lblBUMON_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBUMON_F
        '
        Me.txtBUMON_F.AllowDrop = True
        Me.txtBUMON_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUMON_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUMON_F.Location = New System.Drawing.Point(84, 128)
        Me.txtBUMON_F.MaxLength = 5
        Me.txtBUMON_F.Name = "txtBUMON_F"
        Me.txtBUMON_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtBUMON_F.NnsDecimal = 0
        Me.txtBUMON_F.NnsDefault = ""
        Me.txtBUMON_F.NnsErrValue = False
        Me.txtBUMON_F.NnsExitCheck = True
        Me.txtBUMON_F.NnsFormat = ""
        Me.txtBUMON_F.NnsMaxByte = 5
        Me.txtBUMON_F.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtBUMON_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBUMON_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtBUMON_F.NnsMsg = "桁数オーバーです"
        Me.txtBUMON_F.NnsNextFocus = True
        Me.txtBUMON_F.NnsOnlyChar = ""
        Me.txtBUMON_F.NnsSelAll = True
        Me.txtBUMON_F.Nnsﾏｲﾅｽ = False
        Me.txtBUMON_F.ReadOnly = True
        Me.txtBUMON_F.Size = New System.Drawing.Size(60, 18)
        Me.txtBUMON_F.TabIndex = 107
        Me.txtBUMON_F.Tag = "1"
        Me.txtBUMON_F.Text = "123456789"
        Me.txtBUMON_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBUMONkara
        '
        Me.lblBUMONkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMONkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMONkara.Location = New System.Drawing.Point(284, 128)
        Me.lblBUMONkara.Name = "lblBUMONkara"
        Me.lblBUMONkara.Size = New System.Drawing.Size(18, 18)
        Me.lblBUMONkara.TabIndex = 110
        Me.lblBUMONkara.Text = "～"
        Me.lblBUMONkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBUMON
        '
        Me.lblBUMON.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBUMON.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBUMON.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUMON.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBUMON.Location = New System.Drawing.Point(12, 128)
        Me.lblBUMON.Name = "lblBUMON"
        Me.lblBUMON.Size = New System.Drawing.Size(70, 18)
        Me.lblBUMON.TabIndex = 109
        Me.lblBUMON.Text = "店舗*:"
        Me.lblBUMON.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSIIRE_T
        '
        Me.lblSIIRE_T.AllowDrop = True
        Me.lblSIIRE_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSIIRE_T.AutoEllipsis = True
        Me.lblSIIRE_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSIIRE_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIRE_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIRE_T.Location = New System.Drawing.Point(860, 108)
        Me.lblSIIRE_T.Name = "lblSIIRE_T"
        Me.lblSIIRE_T.Size = New System.Drawing.Size(140, 18)
        Me.lblSIIRE_T.TabIndex = 118
        Me.lblSIIRE_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSIIRE_T
        '
        Me.txtSIIRE_T.AllowDrop = True
        Me.txtSIIRE_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSIIRE_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSIIRE_T.Location = New System.Drawing.Point(800, 108)
        Me.txtSIIRE_T.MaxLength = 5
        Me.txtSIIRE_T.Name = "txtSIIRE_T"
        Me.txtSIIRE_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtSIIRE_T.NnsDecimal = 0
        Me.txtSIIRE_T.NnsDefault = ""
        Me.txtSIIRE_T.NnsErrValue = False
        Me.txtSIIRE_T.NnsExitCheck = True
        Me.txtSIIRE_T.NnsFormat = ""
        Me.txtSIIRE_T.NnsMaxByte = 5
        Me.txtSIIRE_T.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtSIIRE_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSIIRE_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtSIIRE_T.NnsMsg = "桁数オーバーです"
        Me.txtSIIRE_T.NnsNextFocus = True
        Me.txtSIIRE_T.NnsOnlyChar = ""
        Me.txtSIIRE_T.NnsSelAll = True
        Me.txtSIIRE_T.Nnsﾏｲﾅｽ = False
        Me.txtSIIRE_T.ReadOnly = True
        Me.txtSIIRE_T.Size = New System.Drawing.Size(60, 18)
        Me.txtSIIRE_T.TabIndex = 114
        Me.txtSIIRE_T.Tag = "2"
        Me.txtSIIRE_T.Text = "99999"
        Me.txtSIIRE_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSIIRE_F
        '
        Me.lblSIIRE_F.AllowDrop = True
        Me.lblSIIRE_F.AutoEllipsis = True
        Me.lblSIIRE_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSIIRE_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIRE_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIRE_F.Location = New System.Drawing.Point(640, 108)
        Me.lblSIIRE_F.Name = "lblSIIRE_F"
        Me.lblSIIRE_F.Size = New System.Drawing.Size(140, 18)
        Me.lblSIIRE_F.TabIndex = 117
        Me.lblSIIRE_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSIIRE_F
        '
        Me.txtSIIRE_F.AllowDrop = True
        Me.txtSIIRE_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSIIRE_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSIIRE_F.Location = New System.Drawing.Point(580, 108)
        Me.txtSIIRE_F.MaxLength = 5
        Me.txtSIIRE_F.Name = "txtSIIRE_F"
        Me.txtSIIRE_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtSIIRE_F.NnsDecimal = 0
        Me.txtSIIRE_F.NnsDefault = ""
        Me.txtSIIRE_F.NnsErrValue = False
        Me.txtSIIRE_F.NnsExitCheck = True
        Me.txtSIIRE_F.NnsFormat = ""
        Me.txtSIIRE_F.NnsMaxByte = 5
        Me.txtSIIRE_F.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtSIIRE_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSIIRE_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtSIIRE_F.NnsMsg = "桁数オーバーです"
        Me.txtSIIRE_F.NnsNextFocus = True
        Me.txtSIIRE_F.NnsOnlyChar = ""
        Me.txtSIIRE_F.NnsSelAll = True
        Me.txtSIIRE_F.Nnsﾏｲﾅｽ = False
        Me.txtSIIRE_F.ReadOnly = True
        Me.txtSIIRE_F.Size = New System.Drawing.Size(60, 18)
        Me.txtSIIRE_F.TabIndex = 113
        Me.txtSIIRE_F.Tag = "1"
        Me.txtSIIRE_F.Text = "123456789"
        Me.txtSIIRE_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSIIREkara
        '
        Me.lblSIIREkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIREkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIREkara.Location = New System.Drawing.Point(780, 108)
        Me.lblSIIREkara.Name = "lblSIIREkara"
        Me.lblSIIREkara.Size = New System.Drawing.Size(18, 18)
        Me.lblSIIREkara.TabIndex = 116
        Me.lblSIIREkara.Text = "～"
        Me.lblSIIREkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSIIRE
        '
        Me.lblSIIRE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSIIRE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIIRE.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSIIRE.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSIIRE.Location = New System.Drawing.Point(508, 108)
        Me.lblSIIRE.Name = "lblSIIRE"
        Me.lblSIIRE.Size = New System.Drawing.Size(70, 18)
        Me.lblSIIRE.TabIndex = 115
        Me.lblSIIRE.Text = "店舗*:"
        Me.lblSIIRE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMAKER_T
        '
        Me.lblMAKER_T.AllowDrop = True
        Me.lblMAKER_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMAKER_T.AutoEllipsis = True
        Me.lblMAKER_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMAKER_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKER_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKER_T.Location = New System.Drawing.Point(860, 128)
        Me.lblMAKER_T.Name = "lblMAKER_T"
        Me.lblMAKER_T.Size = New System.Drawing.Size(140, 18)
        Me.lblMAKER_T.TabIndex = 124
        Me.lblMAKER_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMAKER_T
        '
        Me.txtMAKER_T.AllowDrop = True
        Me.txtMAKER_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMAKER_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMAKER_T.Location = New System.Drawing.Point(800, 128)
        Me.txtMAKER_T.MaxLength = 5
        Me.txtMAKER_T.Name = "txtMAKER_T"
        Me.txtMAKER_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtMAKER_T.NnsDecimal = 0
        Me.txtMAKER_T.NnsDefault = ""
        Me.txtMAKER_T.NnsErrValue = False
        Me.txtMAKER_T.NnsExitCheck = True
        Me.txtMAKER_T.NnsFormat = ""
        Me.txtMAKER_T.NnsMaxByte = 5
        Me.txtMAKER_T.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtMAKER_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMAKER_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtMAKER_T.NnsMsg = "桁数オーバーです"
        Me.txtMAKER_T.NnsNextFocus = True
        Me.txtMAKER_T.NnsOnlyChar = ""
        Me.txtMAKER_T.NnsSelAll = True
        Me.txtMAKER_T.Nnsﾏｲﾅｽ = False
        Me.txtMAKER_T.ReadOnly = True
        Me.txtMAKER_T.Size = New System.Drawing.Size(60, 18)
        Me.txtMAKER_T.TabIndex = 120
        Me.txtMAKER_T.Tag = "2"
        Me.txtMAKER_T.Text = "99999"
        Me.txtMAKER_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMAKER_F
        '
        Me.lblMAKER_F.AllowDrop = True
        Me.lblMAKER_F.AutoEllipsis = True
        Me.lblMAKER_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMAKER_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKER_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKER_F.Location = New System.Drawing.Point(640, 128)
        Me.lblMAKER_F.Name = "lblMAKER_F"
        Me.lblMAKER_F.Size = New System.Drawing.Size(140, 18)
        Me.lblMAKER_F.TabIndex = 123
        Me.lblMAKER_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMAKER_F
        '
        Me.txtMAKER_F.AllowDrop = True
        Me.txtMAKER_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMAKER_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMAKER_F.Location = New System.Drawing.Point(580, 128)
        Me.txtMAKER_F.MaxLength = 5
        Me.txtMAKER_F.Name = "txtMAKER_F"
        Me.txtMAKER_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtMAKER_F.NnsDecimal = 0
        Me.txtMAKER_F.NnsDefault = ""
        Me.txtMAKER_F.NnsErrValue = False
        Me.txtMAKER_F.NnsExitCheck = True
        Me.txtMAKER_F.NnsFormat = ""
        Me.txtMAKER_F.NnsMaxByte = 5
        Me.txtMAKER_F.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtMAKER_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMAKER_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtMAKER_F.NnsMsg = "桁数オーバーです"
        Me.txtMAKER_F.NnsNextFocus = True
        Me.txtMAKER_F.NnsOnlyChar = ""
        Me.txtMAKER_F.NnsSelAll = True
        Me.txtMAKER_F.Nnsﾏｲﾅｽ = False
        Me.txtMAKER_F.ReadOnly = True
        Me.txtMAKER_F.Size = New System.Drawing.Size(60, 18)
        Me.txtMAKER_F.TabIndex = 119
        Me.txtMAKER_F.Tag = "1"
        Me.txtMAKER_F.Text = "123456789"
        Me.txtMAKER_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMAKERkara
        '
        Me.lblMAKERkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKERkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKERkara.Location = New System.Drawing.Point(780, 128)
        Me.lblMAKERkara.Name = "lblMAKERkara"
        Me.lblMAKERkara.Size = New System.Drawing.Size(18, 18)
        Me.lblMAKERkara.TabIndex = 122
        Me.lblMAKERkara.Text = "～"
        Me.lblMAKERkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMAKER
        '
        Me.lblMAKER.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMAKER.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMAKER.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAKER.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMAKER.Location = New System.Drawing.Point(508, 128)
        Me.lblMAKER.Name = "lblMAKER"
        Me.lblMAKER.Size = New System.Drawing.Size(70, 18)
        Me.lblMAKER.TabIndex = 121
        Me.lblMAKER.Text = "店舗*:"
        Me.lblMAKER.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblJAN_T
        '
        Me.lblJAN_T.AllowDrop = True
        Me.lblJAN_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblJAN_T.AutoEllipsis = True
        Me.lblJAN_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblJAN_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJAN_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJAN_T.Location = New System.Drawing.Point(440, 148)
        Me.lblJAN_T.Name = "lblJAN_T"
        Me.lblJAN_T.Size = New System.Drawing.Size(150, 18)
        Me.lblJAN_T.TabIndex = 130
        Me.lblJAN_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtJAN_T
        '
        Me.txtJAN_T.AllowDrop = True
        Me.txtJAN_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJAN_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtJAN_T.Location = New System.Drawing.Point(348, 148)
        Me.txtJAN_T.MaxLength = 5
        Me.txtJAN_T.Name = "txtJAN_T"
        Me.txtJAN_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtJAN_T.NnsDecimal = 0
        Me.txtJAN_T.NnsDefault = ""
        Me.txtJAN_T.NnsErrValue = False
        Me.txtJAN_T.NnsExitCheck = True
        Me.txtJAN_T.NnsFormat = ""
        Me.txtJAN_T.NnsMaxByte = 5
        Me.txtJAN_T.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtJAN_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJAN_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtJAN_T.NnsMsg = "桁数オーバーです"
        Me.txtJAN_T.NnsNextFocus = True
        Me.txtJAN_T.NnsOnlyChar = ""
        Me.txtJAN_T.NnsSelAll = True
        Me.txtJAN_T.Nnsﾏｲﾅｽ = False
        Me.txtJAN_T.ReadOnly = True
        Me.txtJAN_T.Size = New System.Drawing.Size(90, 18)
        Me.txtJAN_T.TabIndex = 126
        Me.txtJAN_T.Tag = "2"
        Me.txtJAN_T.Text = "99999"
        Me.txtJAN_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblJAN_F
        '
        Me.lblJAN_F.AllowDrop = True
        Me.lblJAN_F.AutoEllipsis = True
        Me.lblJAN_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblJAN_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJAN_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJAN_F.Location = New System.Drawing.Point(176, 148)
        Me.lblJAN_F.Name = "lblJAN_F"
        Me.lblJAN_F.Size = New System.Drawing.Size(150, 18)
        Me.lblJAN_F.TabIndex = 129
        Me.lblJAN_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtJAN_F
        '
        Me.txtJAN_F.AllowDrop = True
        Me.txtJAN_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJAN_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtJAN_F.Location = New System.Drawing.Point(84, 148)
        Me.txtJAN_F.MaxLength = 5
        Me.txtJAN_F.Name = "txtJAN_F"
        Me.txtJAN_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtJAN_F.NnsDecimal = 0
        Me.txtJAN_F.NnsDefault = ""
        Me.txtJAN_F.NnsErrValue = False
        Me.txtJAN_F.NnsExitCheck = True
        Me.txtJAN_F.NnsFormat = ""
        Me.txtJAN_F.NnsMaxByte = 5
        Me.txtJAN_F.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtJAN_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJAN_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtJAN_F.NnsMsg = "桁数オーバーです"
        Me.txtJAN_F.NnsNextFocus = True
        Me.txtJAN_F.NnsOnlyChar = ""
        Me.txtJAN_F.NnsSelAll = True
        Me.txtJAN_F.Nnsﾏｲﾅｽ = False
        Me.txtJAN_F.ReadOnly = True
        Me.txtJAN_F.Size = New System.Drawing.Size(90, 18)
        Me.txtJAN_F.TabIndex = 125
        Me.txtJAN_F.Tag = "1"
        Me.txtJAN_F.Text = "123456789"
        Me.txtJAN_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblJANkara
        '
        Me.lblJANkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJANkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJANkara.Location = New System.Drawing.Point(328, 148)
        Me.lblJANkara.Name = "lblJANkara"
        Me.lblJANkara.Size = New System.Drawing.Size(18, 18)
        Me.lblJANkara.TabIndex = 128
        Me.lblJANkara.Text = "～"
        Me.lblJANkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJAN
        '
        Me.lblJAN.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblJAN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJAN.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJAN.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblJAN.Location = New System.Drawing.Point(12, 148)
        Me.lblJAN.Name = "lblJAN"
        Me.lblJAN.Size = New System.Drawing.Size(70, 18)
        Me.lblJAN.TabIndex = 127
        Me.lblJAN.Text = "店舗*:"
        Me.lblJAN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKYAKU_T
        '
        Me.lblKYAKU_T.AllowDrop = True
        Me.lblKYAKU_T.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblKYAKU_T.AutoEllipsis = True
        Me.lblKYAKU_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKYAKU_T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKYAKU_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKYAKU_T.Location = New System.Drawing.Point(440, 168)
        Me.lblKYAKU_T.Name = "lblKYAKU_T"
        Me.lblKYAKU_T.Size = New System.Drawing.Size(150, 18)
        Me.lblKYAKU_T.TabIndex = 136
        Me.lblKYAKU_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKYAKU_T
        '
        Me.txtKYAKU_T.AllowDrop = True
        Me.txtKYAKU_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKYAKU_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKYAKU_T.Location = New System.Drawing.Point(348, 168)
        Me.txtKYAKU_T.MaxLength = 5
        Me.txtKYAKU_T.Name = "txtKYAKU_T"
        Me.txtKYAKU_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtKYAKU_T.NnsDecimal = 0
        Me.txtKYAKU_T.NnsDefault = ""
        Me.txtKYAKU_T.NnsErrValue = False
        Me.txtKYAKU_T.NnsExitCheck = True
        Me.txtKYAKU_T.NnsFormat = ""
        Me.txtKYAKU_T.NnsMaxByte = 5
        Me.txtKYAKU_T.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtKYAKU_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKYAKU_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtKYAKU_T.NnsMsg = "桁数オーバーです"
        Me.txtKYAKU_T.NnsNextFocus = True
        Me.txtKYAKU_T.NnsOnlyChar = ""
        Me.txtKYAKU_T.NnsSelAll = True
        Me.txtKYAKU_T.Nnsﾏｲﾅｽ = False
        Me.txtKYAKU_T.ReadOnly = True
        Me.txtKYAKU_T.Size = New System.Drawing.Size(90, 18)
        Me.txtKYAKU_T.TabIndex = 132
        Me.txtKYAKU_T.Tag = "2"
        Me.txtKYAKU_T.Text = "99999"
        Me.txtKYAKU_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKYAKU_F
        '
        Me.lblKYAKU_F.AllowDrop = True
        Me.lblKYAKU_F.AutoEllipsis = True
        Me.lblKYAKU_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKYAKU_F.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKYAKU_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKYAKU_F.Location = New System.Drawing.Point(176, 168)
        Me.lblKYAKU_F.Name = "lblKYAKU_F"
        Me.lblKYAKU_F.Size = New System.Drawing.Size(150, 18)
        Me.lblKYAKU_F.TabIndex = 135
        Me.lblKYAKU_F.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKYAKU_F
        '
        Me.txtKYAKU_F.AllowDrop = True
        Me.txtKYAKU_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKYAKU_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKYAKU_F.Location = New System.Drawing.Point(84, 168)
        Me.txtKYAKU_F.MaxLength = 5
        Me.txtKYAKU_F.Name = "txtKYAKU_F"
        Me.txtKYAKU_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtKYAKU_F.NnsDecimal = 0
        Me.txtKYAKU_F.NnsDefault = ""
        Me.txtKYAKU_F.NnsErrValue = False
        Me.txtKYAKU_F.NnsExitCheck = True
        Me.txtKYAKU_F.NnsFormat = ""
        Me.txtKYAKU_F.NnsMaxByte = 5
        Me.txtKYAKU_F.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtKYAKU_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKYAKU_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtKYAKU_F.NnsMsg = "桁数オーバーです"
        Me.txtKYAKU_F.NnsNextFocus = True
        Me.txtKYAKU_F.NnsOnlyChar = ""
        Me.txtKYAKU_F.NnsSelAll = True
        Me.txtKYAKU_F.Nnsﾏｲﾅｽ = False
        Me.txtKYAKU_F.ReadOnly = True
        Me.txtKYAKU_F.Size = New System.Drawing.Size(90, 18)
        Me.txtKYAKU_F.TabIndex = 131
        Me.txtKYAKU_F.Tag = "1"
        Me.txtKYAKU_F.Text = "123456789"
        Me.txtKYAKU_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKYAKUkara
        '
        Me.lblKYAKUkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKYAKUkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKYAKUkara.Location = New System.Drawing.Point(328, 168)
        Me.lblKYAKUkara.Name = "lblKYAKUkara"
        Me.lblKYAKUkara.Size = New System.Drawing.Size(18, 18)
        Me.lblKYAKUkara.TabIndex = 134
        Me.lblKYAKUkara.Text = "～"
        Me.lblKYAKUkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKYAKU
        '
        Me.lblKYAKU.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblKYAKU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKYAKU.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKYAKU.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblKYAKU.Location = New System.Drawing.Point(12, 168)
        Me.lblKYAKU.Name = "lblKYAKU"
        Me.lblKYAKU.Size = New System.Drawing.Size(70, 18)
        Me.lblKYAKU.TabIndex = 133
        Me.lblKYAKU.Text = "店舗*:"
        Me.lblKYAKU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDATE_T
        '
        Me.txtDATE_T.AllowDrop = True
        Me.txtDATE_T.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDATE_T.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDATE_T.Location = New System.Drawing.Point(800, 148)
        Me.txtDATE_T.MaxLength = 5
        Me.txtDATE_T.Name = "txtDATE_T"
        Me.txtDATE_T.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtDATE_T.NnsDecimal = 0
        Me.txtDATE_T.NnsDefault = ""
        Me.txtDATE_T.NnsErrValue = False
        Me.txtDATE_T.NnsExitCheck = True
        Me.txtDATE_T.NnsFormat = ""
        Me.txtDATE_T.NnsMaxByte = 5
        Me.txtDATE_T.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtDATE_T.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDATE_T.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtDATE_T.NnsMsg = "桁数オーバーです"
        Me.txtDATE_T.NnsNextFocus = True
        Me.txtDATE_T.NnsOnlyChar = ""
        Me.txtDATE_T.NnsSelAll = True
        Me.txtDATE_T.Nnsﾏｲﾅｽ = False
        Me.txtDATE_T.ReadOnly = True
        Me.txtDATE_T.Size = New System.Drawing.Size(90, 18)
        Me.txtDATE_T.TabIndex = 138
        Me.txtDATE_T.Tag = "2"
        Me.txtDATE_T.Text = "99999"
        Me.txtDATE_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDATE_F
        '
        Me.txtDATE_F.AllowDrop = True
        Me.txtDATE_F.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDATE_F.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDATE_F.Location = New System.Drawing.Point(690, 148)
        Me.txtDATE_F.MaxLength = 5
        Me.txtDATE_F.Name = "txtDATE_F"
        Me.txtDATE_F.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.DEFAULT_MODE
        Me.txtDATE_F.NnsDecimal = 0
        Me.txtDATE_F.NnsDefault = ""
        Me.txtDATE_F.NnsErrValue = False
        Me.txtDATE_F.NnsExitCheck = True
        Me.txtDATE_F.NnsFormat = ""
        Me.txtDATE_F.NnsMaxByte = 5
        Me.txtDATE_F.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtDATE_F.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDATE_F.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.ID_MODE
        Me.txtDATE_F.NnsMsg = "桁数オーバーです"
        Me.txtDATE_F.NnsNextFocus = True
        Me.txtDATE_F.NnsOnlyChar = ""
        Me.txtDATE_F.NnsSelAll = True
        Me.txtDATE_F.Nnsﾏｲﾅｽ = False
        Me.txtDATE_F.ReadOnly = True
        Me.txtDATE_F.Size = New System.Drawing.Size(90, 18)
        Me.txtDATE_F.TabIndex = 137
        Me.txtDATE_F.Tag = "1"
        Me.txtDATE_F.Text = "123456789"
        Me.txtDATE_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDATEkara
        '
        Me.lblDATEkara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDATEkara.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDATEkara.Location = New System.Drawing.Point(780, 148)
        Me.lblDATEkara.Name = "lblDATEkara"
        Me.lblDATEkara.Size = New System.Drawing.Size(18, 18)
        Me.lblDATEkara.TabIndex = 140
        Me.lblDATEkara.Text = "～"
        Me.lblDATEkara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDATE
        '
        Me.lblDATE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDATE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDATE.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDATE.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDATE.Location = New System.Drawing.Point(620, 148)
        Me.lblDATE.Name = "lblDATE"
        Me.lblDATE.Size = New System.Drawing.Size(70, 18)
        Me.lblDATE.TabIndex = 139
        Me.lblDATE.Text = "店舗*:"
        Me.lblDATE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSELECTNM
        '
        Me.lblSELECTNM.AllowDrop = True
        Me.lblSELECTNM.AutoEllipsis = True
        Me.lblSELECTNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSELECTNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSELECTNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSELECTNM.ForeColor = System.Drawing.Color.Red
        Me.lblSELECTNM.Location = New System.Drawing.Point(780, 172)
        Me.lblSELECTNM.Name = "lblSELECTNM"
        Me.lblSELECTNM.Size = New System.Drawing.Size(220, 18)
        Me.lblSELECTNM.TabIndex = 143
        Me.lblSELECTNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSelect
        '
        Me.lblSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect.ForeColor = System.Drawing.Color.Red
        Me.lblSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSelect.Location = New System.Drawing.Point(620, 172)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(70, 18)
        Me.lblSelect.TabIndex = 142
        Me.lblSelect.Text = "店舗*:"
        Me.lblSelect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSELECTCD
        '
        Me.lblSELECTCD.AllowDrop = True
        Me.lblSELECTCD.AutoEllipsis = True
        Me.lblSELECTCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSELECTCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSELECTCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSELECTCD.ForeColor = System.Drawing.Color.Red
        Me.lblSELECTCD.Location = New System.Drawing.Point(692, 172)
        Me.lblSELECTCD.Name = "lblSELECTCD"
        Me.lblSELECTCD.Size = New System.Drawing.Size(88, 18)
        Me.lblSELECTCD.TabIndex = 144
        Me.lblSELECTCD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SDATE
        '
        Me.SDATE.DataPropertyName = "SDATE"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.Format = "0000/00/00"
        Me.SDATE.DefaultCellStyle = DataGridViewCellStyle1
        Me.SDATE.HeaderText = "日付"
        Me.SDATE.Name = "SDATE"
        Me.SDATE.ReadOnly = True
        Me.SDATE.Width = 80
        '
        'KUBNNM
        '
        Me.KUBNNM.DataPropertyName = "KUBNNM"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.KUBNNM.DefaultCellStyle = DataGridViewCellStyle3
        Me.KUBNNM.HeaderText = "区分"
        Me.KUBNNM.Name = "KUBNNM"
        Me.KUBNNM.ReadOnly = True
        Me.KUBNNM.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KUBNNM.Width = 50
        '
        'TENPO
        '
        Me.TENPO.DataPropertyName = "TENPO"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.TENPO.DefaultCellStyle = DataGridViewCellStyle4
        Me.TENPO.HeaderText = "店舗"
        Me.TENPO.Name = "TENPO"
        Me.TENPO.ReadOnly = True
        Me.TENPO.Width = 50
        '
        'TENPONM
        '
        Me.TENPONM.DataPropertyName = "TENPONM"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.TENPONM.DefaultCellStyle = DataGridViewCellStyle6
        Me.TENPONM.HeaderText = "店舗名称"
        Me.TENPONM.Name = "TENPONM"
        Me.TENPONM.ReadOnly = True
        Me.TENPONM.Width = 120
        '
        'REGNO
        '
        Me.REGNO.DataPropertyName = "REGNO"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "#"
        Me.REGNO.DefaultCellStyle = DataGridViewCellStyle5
        Me.REGNO.HeaderText = "レジ番号"
        Me.REGNO.Name = "REGNO"
        Me.REGNO.ReadOnly = True
        Me.REGNO.Width = 70
        '
        'DENP
        '
        Me.DENP.DataPropertyName = "DENP"
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DENP.DefaultCellStyle = DataGridViewCellStyle79
        Me.DENP.HeaderText = "伝票番号"
        Me.DENP.Name = "DENP"
        Me.DENP.ReadOnly = True
        Me.DENP.Width = 70
        '
        'KYAKU
        '
        Me.KYAKU.DataPropertyName = "KYAKU"
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle81.Format = "#"
        Me.KYAKU.DefaultCellStyle = DataGridViewCellStyle81
        Me.KYAKU.HeaderText = "顧客"
        Me.KYAKU.Name = "KYAKU"
        Me.KYAKU.ReadOnly = True
        Me.KYAKU.Width = 90
        '
        'BUMON
        '
        Me.BUMON.DataPropertyName = "BUMON"
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle83.Format = "#"
        Me.BUMON.DefaultCellStyle = DataGridViewCellStyle83
        Me.BUMON.HeaderText = "部門"
        Me.BUMON.Name = "BUMON"
        Me.BUMON.ReadOnly = True
        Me.BUMON.Width = 50
        '
        'JAN
        '
        Me.JAN.DataPropertyName = "JAN"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "#"
        Me.JAN.DefaultCellStyle = DataGridViewCellStyle2
        Me.JAN.HeaderText = "商品"
        Me.JAN.Name = "JAN"
        Me.JAN.ReadOnly = True
        Me.JAN.Width = 90
        '
        'KOSU
        '
        Me.KOSU.DataPropertyName = "KOSU"
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle78.Format = "#,##0"
        Me.KOSU.DefaultCellStyle = DataGridViewCellStyle78
        Me.KOSU.HeaderText = "数量"
        Me.KOSU.Name = "KOSU"
        Me.KOSU.ReadOnly = True
        Me.KOSU.Width = 55
        '
        'UKIN
        '
        Me.UKIN.DataPropertyName = "UKIN"
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle80.Format = "#,##0"
        Me.UKIN.DefaultCellStyle = DataGridViewCellStyle80
        Me.UKIN.HeaderText = "単価"
        Me.UKIN.Name = "UKIN"
        Me.UKIN.ReadOnly = True
        Me.UKIN.Width = 60
        '
        'URKEI
        '
        Me.URKEI.DataPropertyName = "URKEI"
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle82.Format = "#,##0"
        DataGridViewCellStyle82.NullValue = "0"
        Me.URKEI.DefaultCellStyle = DataGridViewCellStyle82
        Me.URKEI.HeaderText = "売上売価"
        Me.URKEI.Name = "URKEI"
        Me.URKEI.ReadOnly = True
        Me.URKEI.Width = 70
        '
        'NEBK
        '
        Me.NEBK.DataPropertyName = "NEBK"
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle84.Format = "#,##0"
        Me.NEBK.DefaultCellStyle = DataGridViewCellStyle84
        Me.NEBK.HeaderText = "値引"
        Me.NEBK.Name = "NEBK"
        Me.NEBK.ReadOnly = True
        Me.NEBK.Width = 65
        '
        'DISP
        '
        Me.DISP.HeaderText = "伝票表示"
        Me.DISP.Name = "DISP"
        Me.DISP.ReadOnly = True
        Me.DISP.Text = "伝票表示"
        Me.DISP.ToolTipText = "伝票表示"
        Me.DISP.UseColumnTextForButtonValue = True
        Me.DISP.Width = 70
        '
        'BUMONNM
        '
        Me.BUMONNM.DataPropertyName = "BUMONNM"
        Me.BUMONNM.HeaderText = "部門名称"
        Me.BUMONNM.Name = "BUMONNM"
        Me.BUMONNM.ReadOnly = True
        '
        'JANNM
        '
        Me.JANNM.DataPropertyName = "JANNM"
        Me.JANNM.HeaderText = "商品名称"
        Me.JANNM.Name = "JANNM"
        Me.JANNM.ReadOnly = True
        Me.JANNM.Width = 300
        '
        'SUBNM
        '
        Me.SUBNM.DataPropertyName = "KYAKUNM"
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.SUBNM.DefaultCellStyle = DataGridViewCellStyle85
        Me.SUBNM.HeaderText = "顧客名称"
        Me.SUBNM.Name = "SUBNM"
        Me.SUBNM.ReadOnly = True
        Me.SUBNM.Width = 300
        '
        'KUBN
        '
        Me.KUBN.DataPropertyName = "KUBN"
        Me.KUBN.HeaderText = "A"
        Me.KUBN.Name = "KUBN"
        Me.KUBN.ReadOnly = True
        Me.KUBN.Visible = False
        Me.KUBN.Width = 5
        '
        'UTIME
        '
        Me.UTIME.DataPropertyName = "UTIME"
        Me.UTIME.HeaderText = "Column1"
        Me.UTIME.Name = "UTIME"
        Me.UTIME.ReadOnly = True
        Me.UTIME.Visible = False
        '
        'FrmMT5051_抽出表示
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 708)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSELECTCD)
        Me.Controls.Add(Me.lblSELECTNM)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.txtDATE_T)
        Me.Controls.Add(Me.txtDATE_F)
        Me.Controls.Add(Me.lblDATEkara)
        Me.Controls.Add(Me.lblDATE)
        Me.Controls.Add(Me.lblKYAKU_T)
        Me.Controls.Add(Me.txtKYAKU_T)
        Me.Controls.Add(Me.lblKYAKU_F)
        Me.Controls.Add(Me.txtKYAKU_F)
        Me.Controls.Add(Me.lblKYAKUkara)
        Me.Controls.Add(Me.lblKYAKU)
        Me.Controls.Add(Me.lblJAN_T)
        Me.Controls.Add(Me.txtJAN_T)
        Me.Controls.Add(Me.lblJAN_F)
        Me.Controls.Add(Me.txtJAN_F)
        Me.Controls.Add(Me.lblJANkara)
        Me.Controls.Add(Me.lblJAN)
        Me.Controls.Add(Me.lblMAKER_T)
        Me.Controls.Add(Me.txtMAKER_T)
        Me.Controls.Add(Me.lblMAKER_F)
        Me.Controls.Add(Me.txtMAKER_F)
        Me.Controls.Add(Me.lblMAKERkara)
        Me.Controls.Add(Me.lblMAKER)
        Me.Controls.Add(Me.lblSIIRE_T)
        Me.Controls.Add(Me.txtSIIRE_T)
        Me.Controls.Add(Me.lblSIIRE_F)
        Me.Controls.Add(Me.txtSIIRE_F)
        Me.Controls.Add(Me.lblSIIREkara)
        Me.Controls.Add(Me.lblSIIRE)
        Me.Controls.Add(Me.lblBUMON_T)
        Me.Controls.Add(Me.txtBUMON_T)
        Me.Controls.Add(Me.lblBUMON_F)
        Me.Controls.Add(Me.txtBUMON_F)
        Me.Controls.Add(Me.lblBUMONkara)
        Me.Controls.Add(Me.lblBUMON)
        Me.Controls.Add(Me.lblTENPO_T)
        Me.Controls.Add(Me.txtTenpo_T)
        Me.Controls.Add(Me.lblTENPO_F)
        Me.Controls.Add(Me.txtTenpo_F)
        Me.Controls.Add(Me.lblTenpokara)
        Me.Controls.Add(Me.lblTENPO)
        Me.Controls.Add(Me.dgvMT5051)
        Me.Controls.Add(Me.CntHP1)
        Me.Controls.Add(Me.CntFP1)
        Me.KeyPreview = True
        Me.Name = "FrmMT5051_抽出表示"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMT5051_抽出表示"
        CType(Me.dgvMT5051, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CntFP1 As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents CntHP1 As cntHaedPanel.cntHeadPanel
    Friend WithEvents dgvMT5051 As System.Windows.Forms.DataGridView
    Friend WithEvents lblTENPO_T As System.Windows.Forms.Label
    Friend WithEvents txtTenpo_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblTENPO_F As System.Windows.Forms.Label
    Friend WithEvents txtTenpo_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblTenpokara As System.Windows.Forms.Label
    Friend WithEvents lblTENPO As System.Windows.Forms.Label
    Friend WithEvents lblBUMON_T As System.Windows.Forms.Label
    Friend WithEvents txtBUMON_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblBUMON_F As System.Windows.Forms.Label
    Friend WithEvents txtBUMON_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblBUMONkara As System.Windows.Forms.Label
    Friend WithEvents lblBUMON As System.Windows.Forms.Label
    Friend WithEvents lblSIIRE_T As System.Windows.Forms.Label
    Friend WithEvents txtSIIRE_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblSIIRE_F As System.Windows.Forms.Label
    Friend WithEvents txtSIIRE_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblSIIREkara As System.Windows.Forms.Label
    Friend WithEvents lblSIIRE As System.Windows.Forms.Label
    Friend WithEvents lblMAKER_T As System.Windows.Forms.Label
    Friend WithEvents txtMAKER_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblMAKER_F As System.Windows.Forms.Label
    Friend WithEvents txtMAKER_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblMAKERkara As System.Windows.Forms.Label
    Friend WithEvents lblMAKER As System.Windows.Forms.Label
    Friend WithEvents lblJAN_T As System.Windows.Forms.Label
    Friend WithEvents txtJAN_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblJAN_F As System.Windows.Forms.Label
    Friend WithEvents txtJAN_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblJANkara As System.Windows.Forms.Label
    Friend WithEvents lblJAN As System.Windows.Forms.Label
    Friend WithEvents lblKYAKU_T As System.Windows.Forms.Label
    Friend WithEvents txtKYAKU_T As NnsTextBox.NnsTextBox
    Friend WithEvents lblKYAKU_F As System.Windows.Forms.Label
    Friend WithEvents txtKYAKU_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblKYAKUkara As System.Windows.Forms.Label
    Friend WithEvents lblKYAKU As System.Windows.Forms.Label
    Friend WithEvents txtDATE_T As NnsTextBox.NnsTextBox
    Friend WithEvents txtDATE_F As NnsTextBox.NnsTextBox
    Friend WithEvents lblDATEkara As System.Windows.Forms.Label
    Friend WithEvents lblDATE As System.Windows.Forms.Label
    Friend WithEvents lblSELECTNM As System.Windows.Forms.Label
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents lblSELECTCD As System.Windows.Forms.Label
    Friend WithEvents SDATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KUBNNM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TENPO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TENPONM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents REGNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DENP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KYAKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BUMON As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JAN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KOSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UKIN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents URKEI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NEBK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DISP As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents BUMONNM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JANNM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SUBNM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KUBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UTIME As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
