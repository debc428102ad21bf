''' <summary>
''' Shows an extracted result table in a grid and offers preview, print, PDF and CSV output of it
''' through a function-key panel. On load, gintRbn1_Type picks one of two column layouts built in
''' code. On first show the header caption and key panel are set up and the grid is bound to the
''' shared table gdtbMain_Disp. Function keys, whether pressed on the keyboard or clicked on CntFP1,
''' arrive in CntFP1_cntFkey_Down, which either sets gintPrintType and opens the report dialog or
''' runs the CSV writer that streams gdtbMain_Disp through gobjCommDB. Clicking a row's button cell
''' or double-clicking a row reads key columns of the current row, some of them hidden, and opens a
''' detail dialog that receives its own copies of four shared lookup tables.
''' </summary>
Public Class FrmMT5051_抽出表示

#Region "宣言部"

    Public strPrinter As String = ""

    ''' <summary>
    ''' Enable flags for function keys 1 to 24, indexed by key number. Element 0 exists, but both
    ''' copy loops in the Shown handler start at 1, so it is never read or written there. The array
    ''' is a staging copy: panel flags are read into it, selected entries are overridden, and then
    ''' it is written back to the panel.
    ''' </summary>
    Dim Fkey(24) As Boolean

#End Region

    ''' <summary>
    ''' Builds the grid columns before the form is first shown, so the binding in SubMT5051_抽出表示
    ''' finds them through DataPropertyName. Types 1 and 2 share one layout and type 3 has its own;
    ''' any other gintRbn1_Type value adds no columns here.
    ''' </summary>
    Private Sub FrmMT5051_抽出表示_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Select Case gintRbn1_Type

            Case 1, 2
                Call subColumnS_Set_1()
            Case 3
                Call subColumnS_Set_3()

        End Select

    End Sub

    Private Sub FrmMT5051_抽出表示_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown


        ' gHeaderTitle is shared and is reused later as the base of the CSV and PDF dialog titles
        ' and file names, so it must be set here before any function key can run. TrimEnd drops
        ' trailing spaces from the stored memo text.
        gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
        '---------------------------------------------
        'ヘッダーの設定
        '---------------------------------------------
        Me.CntHP1.mcntHP_Init()

        'メイン   画面名称
        Select Case gintRbn1_Type

            ' For types 1 and 2 the caption gets the selected radio option's label in brackets;
            ' for example, type 2 shows the title followed by the chkNm2 text in brackets. Type 3
            ' shows the bare title, and any other value leaves the caption as mcntHP_Init set it.
            Case 1
                Me.CntHP1.mcntHP_NAME(0) = gHeaderTitle & "(" & gudtラジオボックス項目Data(1).mstrchkNm1 & ")"
            Case 2
                Me.CntHP1.mcntHP_NAME(0) = gHeaderTitle & "(" & gudtラジオボックス項目Data(1).mstrchkNm2 & ")"
            Case 3
                Me.CntHP1.mcntHP_NAME(0) = gHeaderTitle

        End Select

        Me.CntHP1.mcntHP_Disp()
        '-------------------------------------------- 
        'ファンクションパネルのプロパティ設定 
        '-------------------------------------------- 
        Me.CntFP1.mcntFP_Init()

        ' Slot 0 of the panel lies outside both 1-to-24 copy loops below, so this is the only
        ' place its flag is set.
        Me.CntFP1.mcntFPintF_FUNC(0) = True

        'Fkey1  有効フラグ、色変更 F1 戻る
        Me.CntFP1.mcntFPintF_FUNC(1) = True
        Me.CntFP1.mcntFPstrL_NAME(1) = "F1"
        Me.CntFP1.mcntFPstrB_NAME(1) = "戻る"
        Me.CntFP1.mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
        Me.CntFP1.mcntFPcolFColor(1) = System.Drawing.Color.Black

        '        Fkey3 中止
        Me.CntFP1.mcntFPintF_FUNC(3) = False
        ' F3 gets a label and colours, but its flag is False, so it is shown disabled; F9, F12,
        ' F13 and F17 below follow the same pattern.
        Me.CntFP1.mcntFPstrL_NAME(3) = "F3"
        Me.CntFP1.mcntFPstrB_NAME(3) = "中止"
        Me.CntFP1.mcntFPcolBColor(3) = System.Drawing.Color.LightPink
        Me.CntFP1.mcntFPcolFColor(3) = System.Drawing.Color.Red

        'Fkey5  有効フラグ、色変更 F5 表示 
        Me.CntFP1.mcntFPintF_FUNC(5) = True
        Me.CntFP1.mcntFPstrL_NAME(5) = "F5"
        Me.CntFP1.mcntFPstrB_NAME(5) = "表示"
        ' F5 to F8 take their colours from shared values on MT5051 rather than from fixed colours,
        ' so their colour scheme is defined outside this form.
        Me.CntFP1.mcntFPcolBColor(5) = MT5051.gcolB表示
        Me.CntFP1.mcntFPcolFColor(5) = MT5051.gcolF表示

        'Fkey6  有効フラグ、色変更 F6 即印字
        Me.CntFP1.mcntFPintF_FUNC(6) = True
        Me.CntFP1.mcntFPstrL_NAME(6) = "F6"
        Me.CntFP1.mcntFPstrB_NAME(6) = "即印字"
        Me.CntFP1.mcntFPcolBColor(6) = MT5051.gcolB即印字
        Me.CntFP1.mcntFPcolFColor(6) = MT5051.gcolF即印字

        'Fkey7  有効フラグ、色変更 F7　ＰＤＦ
        Me.CntFP1.mcntFPintF_FUNC(7) = True
        Me.CntFP1.mcntFPstrL_NAME(7) = "F7"
        Me.CntFP1.mcntFPstrB_NAME(7) = "ＰＤＦ"
        Me.CntFP1.mcntFPcolBColor(7) = MT5051.gcolBＰＤＦ
        Me.CntFP1.mcntFPcolFColor(7) = MT5051.gcolFＰＤＦ

        'Fkey8  有効フラグ、色変更 F8　ＣＳＶ
        Me.CntFP1.mcntFPintF_FUNC(8) = True
        Me.CntFP1.mcntFPstrL_NAME(8) = "F8"
        Me.CntFP1.mcntFPstrB_NAME(8) = "ＣＳＶ"
        Me.CntFP1.mcntFPcolBColor(8) = MT5051.gcolBＣＳＶ
        Me.CntFP1.mcntFPcolFColor(8) = MT5051.gcolFＣＳＶ

        'Fkey9　 有効フラグ、色変更 F9  
        Me.CntFP1.mcntFPintF_FUNC(9) = False
        Me.CntFP1.mcntFPstrL_NAME(9) = "F9"
        Me.CntFP1.mcntFPstrB_NAME(9) = "再分析"
        Me.CntFP1.mcntFPcolBColor(9) = MT5051.gcolBＣＳＶ
        Me.CntFP1.mcntFPcolFColor(9) = MT5051.gcolFＣＳＶ

        'Fkey12　 有効フラグ、色変更  実行
        Me.CntFP1.mcntFPintF_FUNC(12) = False
        Me.CntFP1.mcntFPstrL_NAME(12) = "F12"
        Me.CntFP1.mcntFPstrB_NAME(12) = "実行"
        Me.CntFP1.mcntFPcolBColor(12) = System.Drawing.Color.White
        Me.CntFP1.mcntFPcolFColor(12) = System.Drawing.Color.Black


        'Fkey13　 有効フラグ、色変更  担当者設定
        Me.CntFP1.mcntFPintF_FUNC(13) = False
        Me.CntFP1.mcntFPstrL_NAME(13) = "F1 "
        Me.CntFP1.mcntFPstrB_NAME(13) = "担当者"
        Me.CntFP1.mcntFPcolBColor(13) = System.Drawing.Color.LightGray
        Me.CntFP1.mcntFPcolFColor(13) = System.Drawing.Color.Black

        'Fkey17　 有効フラグ、色変更  設定
        Me.CntFP1.mcntFPintF_FUNC(17) = False
        Me.CntFP1.mcntFPstrL_NAME(17) = "F5 "
        Me.CntFP1.mcntFPstrB_NAME(17) = "設定"
        Me.CntFP1.mcntFPcolBColor(17) = System.Drawing.Color.LightGray
        Me.CntFP1.mcntFPcolFColor(17) = System.Drawing.Color.Black

        ' Copies the panel's current flags into Fkey, so the overrides below start from the
        ' configuration set above.
        For i As Integer = 1 To 24
            Fkey(i) = Me.CntFP1.mcntFPintF_FUNC(i)
        Next

        ' First repaint of the panel in mode 1, using the flags exactly as configured above.
        Me.CntFP1.cntsubFP_Disp(1)


        'ヘッダー更新
        Me.CntHP1.mcntHP_Disp()

        ' The values forced here are the ones finally written back to the panel. A change to any
        ' of these keys' enable state must therefore be made here as well, or the write-back below
        ' replaces the value set in the block above. Keys not listed keep whatever the copy loop
        ' read.
        Fkey(1) = True
        Fkey(3) = False
        Fkey(5) = True
        Fkey(6) = True
        Fkey(7) = True
        Fkey(8) = True
        Fkey(9) = False

        Fkey(12) = False

        Fkey(13) = False
        Fkey(17) = False

        ' Pushes the staged flags back into the panel; the second cntsubFP_Disp(1) call that
        ' follows makes the display reflect them.
        For i As Integer = 1 To 24
            Me.CntFP1.mcntFPintF_FUNC(i) = Fkey(i)
        Next

        Me.CntFP1.cntsubFP_Disp(1)


        ' Binding comes last, after the header and panel are drawn, so rows appear in the grid
        ' only once the form is already visible.
        Call SubMT5051_抽出表示()

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Column layout for types 1 and 2. Each text column is bound by DataPropertyName to a field of
    ''' gdtbMain_Disp, and its caption comes from row 4 of gudt帳票ヘッダー項目Data. Positions are fixed:
    ''' the button column must stay at index 10, because dgvMT5051_CellContentClick tests that index
    ''' for these types. The hidden columns KUBN, REGNO and DENP must exist under those names,
    ''' because subDENP_DISP reads them.
    ''' </summary>
    Private Sub subColumnS_Set_1()

        'グリッドのカラムを設定します 

        Dim intloop As Integer
        Dim dgvNew As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim dgvNewB As New System.Windows.Forms.DataGridViewButtonColumn

        ' Removes columns from the last index down, so each RemoveAt leaves the lower indices in
        ' place; with 3 columns it removes 2, then 1, then 0. Calling the method again therefore
        ' rebuilds the layout from an empty grid.
        For intloop = dgvMT5051.Columns.Count - 1 To 0 Step -1
            dgvMT5051.Columns.RemoveAt(intloop)
        Next
        ' Row 4 of the header data supplies every caption in this layout; the CSV title row in
        ' fncCSV_Write_Title uses row 1 instead.
        Dim intTitleNO As Integer = 4

        '日付
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "SDATE"
        dgvNew.DataPropertyName = "SDATE"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 80
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm1
        ' Custom numeric format: a numeric value such as 12345678 is displayed as 1234/56/78. It
        ' takes effect only when the bound value is a number; a string value is shown unchanged.
        dgvNew.DefaultCellStyle.Format = "0000/00/00"
        dgvMT5051.Columns.Insert(0, dgvNew)


        '区分
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KUBNNM"
        dgvNew.DataPropertyName = "KUBNNM"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 50
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm2
        dgvMT5051.Columns.Insert(1, dgvNew)

        '店舗
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "TENPO"
        dgvNew.DataPropertyName = "TENPO"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 50
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm3
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvMT5051.Columns.Insert(2, dgvNew)

        '店舗名称
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "TENPONM"
        dgvNew.DataPropertyName = "TENPONM"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 120
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm4
        dgvMT5051.Columns.Insert(3, dgvNew)


        ' Type 2 puts customer number and name at positions 4 and 5. Type 1, the only other value
        ' that reaches this method, puts JAN code and name there instead, so the columns after
        ' them keep the same indices in both cases.
        If gintRbn1_Type = 2 Then

            '客
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "KYAKU"
            dgvNew.DataPropertyName = "KYAKU"
            dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
            dgvNew.Width = 90
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm7
            dgvNew.DefaultCellStyle.Format = "#0"
            dgvMT5051.Columns.Insert(4, dgvNew)


            '顧客名
            '----------------------------------------------------------
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "KYAKUNM"
            dgvNew.DataPropertyName = "KYAKUNM"
            ' Name columns are NotSortable, while code and amount columns sort automatically when
            ' their header is clicked.
            dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvNew.Width = 280
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm17
            dgvMT5051.Columns.Insert(5, dgvNew)

        Else

            'JAN
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "JAN"
            dgvNew.DataPropertyName = "JAN"
            dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
            dgvNew.Width = 90
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm9
            dgvNew.DefaultCellStyle.Format = "#0"
            dgvMT5051.Columns.Insert(4, dgvNew)


            'JAN名
            '----------------------------------------------------------
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "JANNM"
            dgvNew.DataPropertyName = "JANNM"
            dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvNew.Width = 280
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm16
            dgvMT5051.Columns.Insert(5, dgvNew)



        End If


        '数量
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KOSU"
        dgvNew.DataPropertyName = "KOSU"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 55
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm10
        ' Thousands separator with no decimals, so 1234567 is shown as 1,234,567.
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(6, dgvNew)

        '売価
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "UKIN"
        dgvNew.DataPropertyName = "UKIN"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 60
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm11
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(7, dgvNew)

        '売上計
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "URKEI"
        dgvNew.DataPropertyName = "URKEI"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 70
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm12
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(8, dgvNew)

        '値引き計
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "NEBK"
        dgvNew.DataPropertyName = "NEBK"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 65
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm13
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(9, dgvNew)


        '伝票表示ボタン
        dgvNewB = Nothing
        ' The button column has no Name or DataPropertyName, so it can only be found by index,
        ' which is 10 in this layout. UseColumnTextForButtonValue makes every row's button show
        ' the same text as the header.
        dgvNewB = New System.Windows.Forms.DataGridViewButtonColumn

        dgvNewB.Width = 70
        dgvNewB.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm14
        dgvNewB.Text = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm14
        dgvNewB.UseColumnTextForButtonValue = True

        dgvMT5051.Columns.Insert(10, dgvNewB)


        '部門名
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "BUMONNM"
        dgvNew.DataPropertyName = "BUMONNM"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 100
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm15
        ' From here to the end of the fixed block the columns are hidden in this layout but still
        ' bound. subDENP_DISP reads KUBN, REGNO and DENP from them by name, so hiding is required
        ' here rather than removal.
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(11, dgvNew)

        '区分
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KUBN"
        dgvNew.DataPropertyName = "KUBN"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 100
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm18
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(12, dgvNew)

        '更新時刻
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "UTIME"
        dgvNew.DataPropertyName = "UTIME"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 100
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm19
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(13, dgvNew)

        'レジ番号
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "REGNO"
        dgvNew.DataPropertyName = "REGNO"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 70
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm5
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(14, dgvNew)

        '伝票番号
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "DENP"
        dgvNew.DataPropertyName = "DENP"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 70
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm6
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(15, dgvNew)

        '部門
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "BUMON"
        dgvNew.DataPropertyName = "BUMON"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 50
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm8
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(16, dgvNew)

        ' When gintSENMON is 1, maker name and product code/colour/size are appended at 17 and 18,
        ' after the hidden columns, so no index tested elsewhere moves.
        If gintSENMON = 1 Then

            'メーカー
            '----------------------------------------------------------
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "MAKERNM"
            dgvNew.DataPropertyName = "MAKERNM"
            dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvNew.Width = 150
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' In VB, a string compared with Nothing by = is also equal when it is empty, so both
            ' an unset caption and an empty one fall back to the fixed label.
            If gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm20 = Nothing Then
                dgvNew.HeaderText = "メーカー名称"
            Else
                dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm20
            End If
            dgvNew.Visible = True
            dgvMT5051.Columns.Insert(17, dgvNew)


            '品番カラーサイズ
            '----------------------------------------------------------
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "HINCOSI"
            dgvNew.DataPropertyName = "HINCOSI"
            dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Only this column gets its own cell font, fixed at 9 point; every other column uses
            ' the grid default.
            dgvNew.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
            dgvNew.Width = 250
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            If gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm21 = Nothing Then
                dgvNew.HeaderText = "品番・カラー・サイズ"
            Else
                dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm21
            End If
            dgvNew.Visible = True
            dgvMT5051.Columns.Insert(18, dgvNew)

        End If


    End Sub

    ''' <summary>
    ''' Column layout for type 3. It binds the same fields as the other layout but in a different
    ''' order, with store, register, slip, customer, department and JAN codes visible, and the
    ''' button column at index 13, the index dgvMT5051_CellContentClick tests for type 3. BUMONNM,
    ''' JANNM and KYAKUNM are visible here; only KUBN and UTIME are hidden.
    ''' </summary>
    Private Sub subColumnS_Set_3()

        'グリッドのカラムを設定します 

        Dim intloop As Integer
        Dim dgvNew As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim dgvNewB As New System.Windows.Forms.DataGridViewButtonColumn

        For intloop = dgvMT5051.Columns.Count - 1 To 0 Step -1
            dgvMT5051.Columns.RemoveAt(intloop)
        Next
        Dim intTitleNO As Integer = 4

        '日付
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "SDATE"
        dgvNew.DataPropertyName = "SDATE"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 80
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm1
        dgvNew.DefaultCellStyle.Format = "0000/00/00"
        dgvMT5051.Columns.Insert(0, dgvNew)


        '区分
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KUBNNM"
        dgvNew.DataPropertyName = "KUBNNM"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 50
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm2
        dgvMT5051.Columns.Insert(1, dgvNew)

        '店舗
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "TENPO"
        dgvNew.DataPropertyName = "TENPO"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 50
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm3
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvMT5051.Columns.Insert(2, dgvNew)

        '店舗名称
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "TENPONM"
        dgvNew.DataPropertyName = "TENPONM"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 120
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm4
        dgvMT5051.Columns.Insert(3, dgvNew)

        'レジ番号
        '----------------------------------------------------------
        dgvNew = Nothing
        ' In this layout REGNO and DENP are visible at positions 4 and 5, right after the store
        ' name, instead of hidden near the end.
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "REGNO"
        dgvNew.DataPropertyName = "REGNO"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 70
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm5
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvMT5051.Columns.Insert(4, dgvNew)

        '伝票番号
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "DENP"
        dgvNew.DataPropertyName = "DENP"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 70
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm6
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvMT5051.Columns.Insert(5, dgvNew)


        '客
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KYAKU"
        dgvNew.DataPropertyName = "KYAKU"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 90
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm7
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvMT5051.Columns.Insert(6, dgvNew)


        '部門
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "BUMON"
        dgvNew.DataPropertyName = "BUMON"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 50
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm8
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvMT5051.Columns.Insert(7, dgvNew)



        'JAN
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "JAN"
        dgvNew.DataPropertyName = "JAN"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 90
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm9
        dgvNew.DefaultCellStyle.Format = "#0"
        dgvMT5051.Columns.Insert(8, dgvNew)


        '数量
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KOSU"
        dgvNew.DataPropertyName = "KOSU"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 55
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm10
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(9, dgvNew)

        '売価
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "UKIN"
        dgvNew.DataPropertyName = "UKIN"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 60
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm11
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(10, dgvNew)

        '売上計
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "URKEI"
        dgvNew.DataPropertyName = "URKEI"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 70
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm12
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(11, dgvNew)

        '値引き計
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "NEBK"
        dgvNew.DataPropertyName = "NEBK"
        dgvNew.SortMode = DataGridViewColumnSortMode.Automatic
        dgvNew.Width = 65
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm13
        dgvNew.DefaultCellStyle.Format = "#,##0"
        dgvMT5051.Columns.Insert(12, dgvNew)


        '伝票表示ボタン
        dgvNewB = Nothing
        dgvNewB = New System.Windows.Forms.DataGridViewButtonColumn

        dgvNewB.Width = 70
        dgvNewB.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm14
        dgvNewB.Text = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm14
        dgvNewB.UseColumnTextForButtonValue = True

        ' Index 13 is tied to the check in dgvMT5051_CellContentClick; inserting a column before
        ' this one moves the button, and that check must change with it.
        dgvMT5051.Columns.Insert(13, dgvNewB)


        '部門名
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "BUMONNM"
        dgvNew.DataPropertyName = "BUMONNM"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 100
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm15
        dgvMT5051.Columns.Insert(14, dgvNew)

        'JAN名
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "JANNM"
        dgvNew.DataPropertyName = "JANNM"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 300
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm16
        dgvMT5051.Columns.Insert(15, dgvNew)


        '顧客名
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KYAKUNM"
        dgvNew.DataPropertyName = "KYAKUNM"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 300
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm17
        dgvMT5051.Columns.Insert(16, dgvNew)

        '区分
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "KUBN"
        dgvNew.DataPropertyName = "KUBN"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 100
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm18
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(17, dgvNew)

        '更新時刻
        '----------------------------------------------------------
        dgvNew = Nothing
        dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

        dgvNew.Name = "UTIME"
        dgvNew.DataPropertyName = "UTIME"
        dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvNew.Width = 100
        dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm19
        dgvNew.Visible = False
        dgvMT5051.Columns.Insert(18, dgvNew)
        ' Maker and product columns go at 19 and 20, after every fixed column, so the button index
        ' stays 13 whatever gintSENMON holds.
        If gintSENMON = 1 Then

            'メーカー
            '----------------------------------------------------------
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "MAKERNM"
            dgvNew.DataPropertyName = "MAKERNM"
            dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvNew.Width = 150
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            If gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm20 = Nothing Then
                dgvNew.HeaderText = "メーカー名称"
            Else
                dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm20
            End If

            dgvNew.Visible = True
            dgvMT5051.Columns.Insert(19, dgvNew)


            '品番カラーサイズ
            '----------------------------------------------------------
            dgvNew = Nothing
            dgvNew = New System.Windows.Forms.DataGridViewTextBoxColumn

            dgvNew.Name = "HINCOSI"
            dgvNew.DataPropertyName = "HINCOSI"
            dgvNew.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvNew.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
            dgvNew.Width = 250
            dgvNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            If gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm21 = Nothing Then
                dgvNew.HeaderText = "品番・カラー・サイズ"
            Else
                dgvNew.HeaderText = gudt帳票ヘッダー項目Data(intTitleNO).mstrHeaderNm21
            End If
            dgvNew.Visible = True
            dgvMT5051.Columns.Insert(20, dgvNew)

        End If


    End Sub
    '******************************************************************************
    'Module Name   ：Frm抽出表示_KeyDown
    '
    '機能       　 ：イベント処理
    '
    '返り値        ：無し
    '
    '機能説明      ：
    '
    '備考          ：
    '******************************************************************************
    Private Sub Frm抽出表示_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Keys.F1 to Keys.F24 are consecutive enum values, so the subtraction turns F1 into 1 and
        ' F5 into 5. That key number is handed to the panel's cntFkey_Down_Chk. Keys outside this
        ' range are not forwarded.
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            Me.CntFP1.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)  'F1キーオフセット
        End If

        ' Every key that reaches this handler is marked handled, whether it is a function key or
        ' not.
        e.Handled = True


    End Sub
    '******************************************************************************
    '
    'Module Name   ：Frm抽出表示_cntFkeyPanel1_cntFkey_Down
    '
    '機能       　 ：Fﾌｧﾝｸｼｮﾝパネルのファンクションキークリックイベント处理
    '
    '返り値        ：無し
    '
    '機能説明      ：
    '
    '備考          ：
    '******************************************************************************
    Private Sub CntFP1_cntFkey_Down(ByVal e As Integer) Handles CntFP1.cntFkey_Down

        '-------------------------------------------- 
        'Fkeyに対応した処理を行う 
        '-------------------------------------------- 
        Dim mcFrmRptPrint As New mFrmRptPrint


        ' Dispatches on the key number. Key 1 closes the form; keys 5, 6 and 7 open the report
        ' dialog with gintPrintType set to 1, 2 or 3; key 8 writes CSV. Any other number does
        ' nothing. gintPrintType is shared state, so it is set immediately before each ShowDialog.
        Select Case e
            Case 1 '終了
                Me.Close()
            Case 5 '表示

                If fnc実行条件チェック() Then

                    '--------------------
                    gintPrintType = 1
                    ' The report dialog is modal, so Dispose runs only after it closes. The dialog
                    ' object is created at the top of this handler for every key, but it is
                    ' disposed only on the branches that show it.
                    mcFrmRptPrint.ShowDialog()
                    mcFrmRptPrint.Dispose()
                    mcFrmRptPrint = Nothing
                    '--------------------
                End If

            Case 6 '即印字
                If (fnc実行条件チェック()) Then

                    '2.4.全画面を印刷中に 
                    '2.5.Printに変更 
                    With gobjCommDB
                        ' Message 24 is fetched and, if found, placed in the panel's message line.
                        ' cntsubFP_Disp(5) and Refresh make it paint before the modal dialog
                        ' opens.
                        If .FncGET_MSG(24, 24) Then
                            Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    Me.CntFP1.cntsubFP_Disp(5)
                    Me.CntFP1.Refresh()

                    '--------------------
                    gintPrintType = 2
                    mcFrmRptPrint.ShowDialog()
                    mcFrmRptPrint.Dispose()
                    mcFrmRptPrint = Nothing
                    '--------------------

                    '2.6.印刷終了中に変更 
                    With gobjCommDB
                        ' After the print dialog closes, message 25 replaces the earlier message
                        ' in the same way.
                        If .FncGET_MSG(25, 25) Then
                            Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    Me.CntFP1.cntsubFP_Disp(5)
                    Me.CntFP1.Refresh()
                End If
            Case 7 'ＰＤＦ


                If (fnc実行条件チェック()) Then
                    With gobjCommDB
                        If .FncGET_MSG(28, 28) Then
                            Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With

                    Me.CntFP1.cntsubFP_Disp(5)

                    ' subPDFFile_Out asks for the target file and returns the dialog status. Only
                    ' status 0 leads on to the report dialog in PDF mode; any other status leaves
                    ' just the message subPDFFile_Out already showed.
                    Dim status As Integer = subPDFFile_Out()

                    If status = 0 Then
                        '--------------------
                        gintPrintType = 3
                        mcFrmRptPrint.ShowDialog()
                        mcFrmRptPrint.Dispose()


                        mcFrmRptPrint = Nothing
                        '--------------------
                    End If


                Else
                    With gobjCommDB
                        'Initialize処理
                        Me.CntFP1.mcntFPstrMsg = ""
                    End With
                    Me.CntFP1.cntsubFP_Disp(5)

                End If

            Case 8 'ＣＳＶ

                If (fnc実行条件チェック()) Then

                    ' CSV output needs no report dialog; it writes directly from gdtbMain_Disp
                    ' through gobjCommDB.
                    Call subＣＳＶ書出処理()

                Else
                    'Initialize処理
                    Me.CntFP1.mcntFPstrMsg = ""
                    Me.CntFP1.cntsubFP_Disp(5)

                End If
        End Select

        e = 0
    End Sub
    '******************************************************************************
    '
    'Module Name   ：fnc実行条件チェック
    '
    '機能       　 ：比較条件設定関数
    '
    '返り値        ：Boolean
    '
    '機能説明      ：比較条件がないFロジック
    '
    '備考          ：
    '******************************************************************************
    Private Function fnc実行条件チェック() As Boolean
        ' Always returns True, so every output branch in CntFP1_cntFkey_Down goes ahead.
        Dim blnExecution As Boolean = True

        Return blnExecution
    End Function
    Private Sub subUp_syori()

    End Sub
    Private Sub subdown_syori()

    End Sub

    ''' <summary>
    ''' Turning off column generation means only the columns built by the subColumnS_Set methods
    ''' appear, each matched to a table field through DataPropertyName; table fields without such a
    ''' column are not shown.
    ''' </summary>
    Private Sub SubMT5051_抽出表示()

        'データグリッドビューの表示をクリア 

        dgvMT5051.AutoGenerateColumns = False
        ' Grid width depends on the row count: 18 or more rows give 1012, and 17 or fewer give
        ' 994.
        If gdtbMain_Disp.Rows.Count > 17 Then
            dgvMT5051.Width = 1012
        Else
            dgvMT5051.Width = 994
        End If
        ' The grid binds to the shared table itself, so the CSV writer, which reads
        ' gdtbMain_Disp.Rows, sees the same rows as the grid. It does not see any sort applied by
        ' clicking a column header, because sorting changes the view and not the order of Rows.
        dgvMT5051.DataSource = gdtbMain_Disp


    End Sub

    ''' <summary>
    ''' Row index -1 is the header row. Only a click on the button column opens the slip: its index
    ''' is 10 for types 1 and 2 and 13 for type 3, matching where each layout method inserts it.
    ''' </summary>
    Private Sub dgvMT5051_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMT5051.CellContentClick

        If e.RowIndex < 0 Then Exit Sub 'ヘッダー
        Select Case gintRbn1_Type

            Case 1, 2

                If e.ColumnIndex = 10 Then '伝票表示ボタン
                    Call subDENP_DISP()
                End If

            Case 3

                If e.ColumnIndex = 13 Then '伝票表示ボタン
                    Call subDENP_DISP()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Double-clicking any data cell, the button column included, opens the same detail view for
    ''' the current row.
    ''' </summary>
    Private Sub dgvMT5051_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMT5051.CellDoubleClick

        If e.RowIndex < 0 Then Exit Sub 'ヘッダー
        Call subDENP_DISP()

    End Sub

    ''' <summary>
    ''' Reads five key values from the current row by column name, including the hidden KUBN, and in
    ''' types 1 and 2 also DENP and REGNO. CInt needs each cell to hold a number or numeric text; an
    ''' empty DBNull cell raises an exception here. A null CurrentRow, as in an empty grid, exits
    ''' without action.
    ''' </summary>
    Private Sub subDENP_DISP()
        Dim intDENP As Integer
        Dim intKUBN As Integer
        Dim intTENPO As Integer
        Dim intSDATE As Integer
        Dim intREGNO As Integer

        If dgvMT5051.CurrentRow Is Nothing Then
            Exit Sub
        End If

        intSDATE = CInt(dgvMT5051.CurrentRow.Cells("SDATE").Value)
        intTENPO = CInt(dgvMT5051.CurrentRow.Cells("TENPO").Value)
        intKUBN = CInt(dgvMT5051.CurrentRow.Cells("KUBN").Value)
        intDENP = CInt(dgvMT5051.CurrentRow.Cells("DENP").Value)
        intREGNO = CInt(dgvMT5051.CurrentRow.Cells("REGNO").Value)

        Call sub表示処理(intSDATE, intTENPO, intKUBN, intDENP, intREGNO)

    End Sub

    ''' <summary>
    ''' Builds the detail form, hands it the shared connection and gobjCommDB, and gives it its own
    ''' copies of the store, staff, department and SNAME tables before showing it modally with the
    ''' five row keys.
    ''' </summary>
    Private Sub sub表示処理(ByVal intSDATE As Integer, ByVal intTENPO As Integer, ByVal intKUBN As Integer, ByVal intDENP As Integer, ByVal intREGNO As Integer)
        Dim mFrmDENP_DISP As New frmDENP_DISP.mFrmDENP_DISP

        '画面情報の設定
        mFrmDENP_DISP.mcnnMate = gobjCommDB.mcnnMate
        mFrmDENP_DISP.gobjCommDB = gobjCommDB

        ' Clone copies only the schema. The loop then imports each row visible through
        ' DefaultView, so only rows that pass that view's filter are copied, in the view's order.
        ' The same pattern repeats for the other three tables.
        mFrmDENP_DISP.gdtbTENPO = gdtbTenpo.Clone

        Dim dvTENPO As DataView = gdtbTenpo.DefaultView
        For Each curTENPO As DataRowView In dvTENPO
            mFrmDENP_DISP.gdtbTENPO.ImportRow(curTENPO.Row)
        Next
        mFrmDENP_DISP.gdtbTANTO = gdtbTanto.Clone

        Dim dv担当 As DataView = gdtbTanto.DefaultView
        For Each cur担当 As DataRowView In dv担当
            mFrmDENP_DISP.gdtbTANTO.ImportRow(cur担当.Row)
        Next

        mFrmDENP_DISP.gdtbBUMON = gdtbBumon.Clone

        Dim dv部門 As DataView = gdtbBumon.DefaultView
        For Each cur部門 As DataRowView In dv部門
            mFrmDENP_DISP.gdtbBUMON.ImportRow(cur部門.Row)
        Next

        mFrmDENP_DISP.gdtbSNAME = gdtbsname.Clone

        Dim dv客層 As DataView = gdtbsname.DefaultView
        For Each cur客層 As DataRowView In dv客層
            mFrmDENP_DISP.gdtbSNAME.ImportRow(cur客層.Row)
        Next

        ' Besides the five row keys, the form receives the company number from gintIni会社 and fixed
        ' codes for its mode and slip kind.
        With mFrmDENP_DISP
            .gintInMode = 1 '0:通常 1:照会専用
            .gintInKaisya = gintIni会社
            .gintInDenpNo = 34 '照会伝票区分
            .gintInSdate = intSDATE
            .gintInTenpo = intTENPO
            .gintInKubn = intKUBN
            .gintInDenp = intDENP
            .gintInREGNO = intREGNO

            .ShowDialog()
        End With

        ' ShowDialog returns only after the detail form closes, so disposing here releases it once
        ' the user is done with it.
        mFrmDENP_DISP.Dispose()
        mFrmDENP_DISP = Nothing

    End Sub

    Private Sub dgvMT5051_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMT5051.CellEnter

    End Sub
    ''' <summary>
    ''' Runs the CSV export. It shows message 26, sets up the save dialog through fields on
    ''' gobjCommDB, and runs pfcCSV_Write_Main. Depending on the returned status it then writes the
    ''' header and detail lines or shows a status message. The last-used folder is updated only when
    ''' both the header and every detail line were written.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()

        '２．CSV書込処理
        '2.1.≪CSV書込中です≫を表示し

        With gobjCommDB
            If .FncGET_MSG(26, 26) Then
                Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        Me.CntFP1.cntsubFP_Disp(5)

        Dim strFileName As String
        Dim intStatus As Integer

        'タイトルを設定:ファイル保存ダイアログボックスのタイトルを指定する 
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＣＳＶ書出し"

        '初期表示するディレクトリを設定する 
        If (gintIniCSV_WRITE_Last = 1) Then
            ' When gintIniCSV_WRITE_Last is 1, the folder recorded after the previous successful
            ' export is offered; otherwise the configured folder is offered.
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If

        '初期表示時のファイル名を設定する 
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".csv"

        'フィルタを設定する: 
        '（｜で区切って、どのようになるのかを書く。複数可） 
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"

        '拡張子を設定する: 
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"

        '２．CSV書込処理
        gobjCommDB.pfcCSV_Write_Main()
        ' The status decides the branch below: 0 goes on to writing, 1 and 2 each show their own
        ' message, and any other value shows message 20.
        strFileName = gobjCommDB.mstrCSV_Write_File_Name
        intStatus = gobjCommDB.mintCSV_Write_Status

        ' If the header write fails, no detail lines are written and no success message appears;
        ' the failing function has already shown its own message box.
        If intStatus = 0 Then

            'CSVファイルヘッダー書き出し
            If fncCSV_Write_Head() Then

                'CSVファイル明細書き出し
                If fncCSV_Write_Item() Then

                    '2.2.≪ＣＳＶファイルを書込みました≫を表示し
                    With gobjCommDB
                        If .FncGET_MSG(27, 27) Then
                            Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    ' Success message 27 appears only after every detail line was written, and
                    ' only then is the chosen folder stored for the next export.
                    Me.CntFP1.cntsubFP_Disp(5)

                    'CSVファイル書き込み用パス記録
                    gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path

                End If
            End If

        ElseIf intStatus = 1 Then

            With gobjCommDB
                If .FncGET_MSG(21, 21) Then
                    Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP1.cntsubFP_Disp(5)

        ElseIf intStatus = 2 Then
            With gobjCommDB
                If .FncGET_MSG(22, 22) Then
                    Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP1.cntsubFP_Disp(5)

        Else
            'ファイルが開けません
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP1.cntsubFP_Disp(5)
        End If

    End Sub
    ''' <summary>
    ''' Writes the first line, which is the title without spaces followed by the program ID in
    ''' brackets and a line break, and then the column-title row. Returns True only if both writes
    ''' succeed. This is the only pfcCSV_Write_Item call that passes False; every later line passes
    ''' True.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean

        Dim strOutputData As String

        '該当ファイルの新規作成

        'ヘッダ行の作成と書込処理
        strOutputData = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(" & gstrPGMID & ")" & vbNewLine

        'ヘッダー情報の書込み
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strOutputData) Then

            'タイトル行の書込み
            If fncCSV_Write_Title() Then
                Return True
            Else
                Return False
            End If
        Else
            ' If the first write fails, message 20 is shown in a message box and the title row is
            ' not attempted.
            With gobjCommDB
                'データ書込みエラー
                If .FncGET_MSG(20, 20) Then
                    MsgBox(.mstrMsg_1)
                End If
            End With

            Return False

        End If

    End Function

    ''' <summary>
    ''' Builds the column-title row from header row 1, in the same order as fncCSV_Write_Item writes
    ''' its fields. Counting fields, there are 12 before the optional pair and 4 after it: 16 in
    ''' all, or 18 when gintsenmon is 1, each followed by a comma.
    ''' </summary>
    Private Function fncCSV_Write_Title() As Boolean

        Dim strOutputData As String = ""
        Dim vntID As Integer


        vntID = 1

        ' The first three captions follow gintRbn3_Type: 1 gives Nm1, Nm2, Nm3, and any other
        ' value gives Nm2, Nm3, Nm1. This matches the date-first or store-first order of the
        ' detail lines.
        If gintRbn3_Type = 1 Then
            strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm1 & ","
            strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm2 & ","
            strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm3 & ","
        Else
            strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm2 & ","
            strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm3 & ","
            strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm1 & ","

        End If

        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm4 & ","


        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm5 & ","
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm6 & ","
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm7 & ","
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm8 & ","
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm9 & ","
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm10 & ","

        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm11 & ","
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm12 & ","


        ' gintsenmon is the same variable as gintSENMON, since VB names are not case-sensitive.
        ' When Nm17 is empty the two maker captions are fixed text; otherwise Nm18 and Nm19 are
        ' used.
        If gintsenmon = 1 Then
            If (gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm17) = "" Then
                strOutputData = strOutputData & "メーカー名称" & ","
                strOutputData = strOutputData & "品番・カラー・サイズ" & ","
            Else

                strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm18 & ","
                strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm19 & ","
            End If

        End If

        ' By position, Nm13 to Nm16 head the quantity, price, sales total and discount fields that
        ' each detail line writes last.
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm13 & ","

        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm14 & ","

        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm15 & ","
        strOutputData = strOutputData & gudt帳票ヘッダー項目Data(vntID).mstrHeaderNm16 & ","

        'データ書込み
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strOutputData) Then
            Return True
        Else
            'データ書込みエラー
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            Return False

        End If
    End Function
    ''' <summary>
    ''' Writes one CSV line per row of gdtbMain_Disp, in table order, and moves the panel's progress
    ''' bar as it goes. Returns True unless a write fails. On failure it shows message 20, stops at
    ''' that row and returns False; lines already written stay in the file. With zero rows the
    ''' progress maximum is -1, the loop does not run, and the result is True.
    ''' </summary>
    Private Function fncCSV_Write_Item() As Boolean
        Dim int行数 As Integer
        Dim vntID As Integer
        Dim dr As DataRow
        Dim strOutputData As String

        int行数 = gdtbMain_Disp.Rows.Count

        vntID = 0

        ' The progress range runs from 0 to the row count minus 1; for example, 250 rows give a
        ' maximum of 249, which the last row reaches.
        Me.CntFP1.mcntFPintPbar(0) = int行数 - 1
        Me.CntFP1.mcntFPintPbar(1) = 0

        ' Assigning to the function name sets the return value without leaving the function; the
        ' loop may later change it to False.
        fncCSV_Write_Item = True


        For vntID = 0 To int行数 - 1

            Me.CntFP1.mcntFPintPbar(1) = vntID
            Me.CntFP1.cntsubFP_Disp(6)

            dr = gdtbMain_Disp.Rows(vntID)
            strOutputData = ""



            If gintRbn3_Type = 1 Then
                ' SDATE is zero-padded to eight digits, so 1234567 becomes 01234567. The order of
                ' date, store and store name here must match the caption order chosen in
                ' fncCSV_Write_Title.
                strOutputData = strOutputData & Format(CInt(dr("SDATE")), "00000000") & ","
                strOutputData = strOutputData & CStr(dr("TENPO")) & ","
                strOutputData = strOutputData & CStr(dr("TENPONM")) & ","

            Else
                strOutputData = strOutputData & CStr(dr("TENPO")) & ","
                strOutputData = strOutputData & CStr(dr("TENPONM")) & ","
                strOutputData = strOutputData & Format(CInt(dr("SDATE")), "00000000") & ","
            End If

            strOutputData = strOutputData & CStr(dr("KUBNNM")) & ","

            ' Codes are formatted with #0, which gives plain digits without separators. Each CInt,
            ' CLng or CStr needs a non-null value in the row; a DBNull field raises an exception.
            strOutputData = strOutputData & Format(CInt(dr("REGNO")), "#0") & ","
            strOutputData = strOutputData & Format(CInt(dr("DENP")), "#0") & ","

            ' KYAKU and JAN use CLng because values above 2,147,483,647 would overflow CInt; a
            ' 13-digit code, for example, fits only in a Long.
            strOutputData = strOutputData & Format(CLng(dr("KYAKU")), "#0") & ","
            strOutputData = strOutputData & CStr(dr("KYAKUNM")) & ","

            strOutputData = strOutputData & Format(CInt(dr("BUMON")), "#0") & ","
            strOutputData = strOutputData & CStr(dr("BUMONNM")) & ","

            strOutputData = strOutputData & Format(CLng(dr("JAN")), "#0") & ","
            strOutputData = strOutputData & CStr(dr("JANNM")) & ","

            ' The optional pair sits between the JAN name and the quantity, matching the position
            ' of the optional captions in the title row.
            If gintsenmon = 1 Then

                strOutputData = strOutputData & CStr(dr("MAKERNM")) & ","

                strOutputData = strOutputData & CStr(dr("HINCOSI")) & ","
            End If

            ' Amounts are written without thousands separators, unlike the grid's #,##0 display,
            ' so 1234567 appears as 1234567.
            strOutputData = strOutputData & Format(CInt(dr("KOSU")), "#0") & ","
            strOutputData = strOutputData & Format(CInt(dr("UKIN")), "#0") & ","

            strOutputData = strOutputData & Format(CInt(dr("URKEI")), "#0") & ","
            strOutputData = strOutputData & Format(CInt(dr("NEBK")), "#0") & ","

            'CSVファイルにデータを書き込む 
            If Not gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strOutputData) Then
                'ファイルへの書込が失敗した時 
                With gobjCommDB
                    ' On the first failed write, the message box is shown and the loop ends at
                    ' that row.
                    If .FncGET_MSG(20, 20) Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With

                fncCSV_Write_Item = False
                Exit For

            End If

        Next

    End Function
    ''' <summary>
    ''' Maps a rank number to a letter. When intType is 1, ranks 3, 2, 1 and 0 give A, B, C and Z;
    ''' for any other intType they give a, b, c and z. For example, intType 2 with rank 2 gives b.
    ''' Any other rank returns an empty string.
    ''' </summary>
    Private Function FncRANK_Name(ByVal intType As Integer, ByVal intRanku As Integer) As String
        Dim StrRANK As String = ""

        If intType = 1 Then
            Select Case intRanku
                Case 3
                    StrRANK = "A"
                Case 2
                    StrRANK = "B"
                Case 1
                    StrRANK = "C"
                Case 0
                    StrRANK = "Z"
            End Select
        Else
            Select Case intRanku
                Case 3
                    StrRANK = "a"
                Case 2
                    StrRANK = "b"
                Case 1
                    StrRANK = "c"
                Case 0
                    StrRANK = "z"
            End Select
        End If

        Return StrRANK

    End Function
    ''' <summary>
    ''' Reuses the CSV dialog settings on gobjCommDB to ask for a PDF target, with the same title
    ''' and file-name pattern but PDF suffixes. The folder is always gstrIniPDF_PATH, and no
    ''' last-used folder is recorded. Returns pfcCSV_Write_Main's status to the caller, which opens
    ''' the report dialog only on 0.
    ''' </summary>
    Private Function subPDFFile_Out() As Integer


        'タイトルを設定:ファイル保存ダイアログボックスのタイトルを指定する 
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"

        '初期表示するディレクトリを設定する 
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH

        '初期表示時のファイル名を設定する 
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"


        'フィルタを設定する: 
        '（｜で区切って、どのようになるのかを書く。複数可） 
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"


        '拡張子を設定する: 
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"

        'PDF書き込み
        gobjCommDB.pfcCSV_Write_Main()
        Dim strFileName As String = gobjCommDB.mstrCSV_Write_File_Name
        Dim intStatus As Integer = gobjCommDB.mintCSV_Write_Status


        ' Status 0 shows message 29, status 1 and 2 each show their own message, and any other
        ' value shows message 20; every branch repaints the panel message with cntsubFP_Disp(5).
        If intStatus = 0 Then

            With gobjCommDB
                If .FncGET_MSG(29, 29) Then
                    Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP1.cntsubFP_Disp(5)

        ElseIf intStatus = 1 Then

            With gobjCommDB
                If .FncGET_MSG(21, 21) Then
                    Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP1.cntsubFP_Disp(5)

        ElseIf intStatus = 2 Then
            With gobjCommDB
                If .FncGET_MSG(22, 22) Then
                    Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP1.cntsubFP_Disp(5)

        Else
            'ファイルが開けません
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    Me.CntFP1.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP1.cntsubFP_Disp(5)
        End If

        Return intStatus

    End Function

End Class
