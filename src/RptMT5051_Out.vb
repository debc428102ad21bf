''' <summary>
''' Prints a list of detail rows from the shared table gdtbMain_Disp with ActiveReports in unbound
''' mode. InitializeReport loads the embedded .rpx layout, DataInitialize registers the fields and
''' fills the fixed header values, and FetchData copies one DataRow per call into those fields until
''' its row index passes the count taken at construction. Detail_Format adds a bookmark for each row
''' and alternates the background, and GrpHead_Format restarts that stripe. The print-range block of
''' the group header is built once: Sub検索条件格納 turns the active conditions of gFrmプリント範囲 into rows of
''' a small DataTable, which is sorted by POSY and copied into up to ten label slots. gintRbn3_Type
''' and gintSENMON change several of these steps.
''' </summary>
Public Class RptMT5051_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    '明細行カウンタ
    Dim mintI As Integer = 0
    ''' <summary>
    ''' Stripe counter for the Detail background. Detail_Format tests its parity and adds one per
    ''' row, and DataInitialize and GrpHead_Format set it back to 0, so its starting value 1 is
    ''' replaced before any row is formatted. The loops in Sub検索条件格納 and Sub検索条件設定 declare their own
    ''' local i, which hides this field, so building the header never changes the stripe.
    ''' </summary>
    Dim i As Integer = 1
    '行カウンタ
    Dim mintGyo As Integer
    Dim mintDataMax As Integer
    ''' <summary>
    ''' This count is read once, when the report object is built, so gdtbMain_Disp must already hold
    ''' every row to print before the report is constructed. Rows added later are never fetched, and
    ''' removing rows afterwards makes FetchData index past the end.
    ''' </summary>
    Dim mintDetailMax As Integer = gdtbMain_Disp.Rows.Count
    Dim mintMaxPage As Integer
    Dim mintPage As Integer
    Dim mbln1LinePrint As Boolean
    Dim mintSeq As Integer
    Dim mintTenpo As Integer
    Dim mintInitFlag As Integer

    Dim mdecSsir_Ukei_Sub As Decimal
    Dim mdecSsir_Dkei_Sub As Decimal

    Dim mdecSsir_Ukei_Tenpo As Decimal
    Dim mdecSsir_Dkei_Tenpo As Decimal

    ''' <summary>
    ''' Holds the row that FetchData is copying. It is replaced on every fetch, and when the end is
    ''' reached it still refers to the last row read.
    ''' </summary>
    Dim Row_M As DataRow
    ''' <summary>
    ''' Scratch value for the cut maker name. It is written and read only inside FetchData, and only
    ''' when gintSENMON is 1.
    ''' </summary>
    Dim strMakerNM As String

    ''' <summary>
    ''' The layout is loaded during construction, so the sections and controls exist before the
    ''' engine raises DataInitialize. Field initializers such as mintDetailMax run in this
    ''' constructor after MyBase.New and before InitializeReport.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeReport()
    End Sub

#Region "レポート開始"
    ''' <summary>
    ''' Loads the embedded layout, then binds each private field to a section by name and to a
    ''' control by its position in that section's Controls collection. These positions must match
    ''' the order stored in the .rpx. Inserting or reordering a control there shifts every later
    ''' index. If the type at the new index differs, the CType fails with InvalidCastException. If
    ''' the type matches, the field is bound to the wrong control without any error.
    ''' </summary>
    Public Sub InitializeReport()
        ' The resource is looked up in the assembly of this report's type, so the string must
        ' match the embedded resource's name exactly.
        LoadLayout(Me.GetType, "MT5051.RptMT5051_Out.rpx")
        ' Assigning the WithEvents section fields is what attaches the handlers declared with
        ' Handles GrpHead.Format and Handles Detail.Format. These assignments therefore have to
        ' happen before the report runs.
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GrpHead = CType(Me.Sections("GrpHead"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)

        ' PageHeader controls occupy indexes 0 to 11. txtPage, txtTotalPage, Label5 and Label6 are
        ' adjusted later in DataInitialize when the run has one page.
        Me.Label1 = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.txtSEQ = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtPGMID = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtHead = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.Label)
        Me.txtPage = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)

        ' GrpHead controls occupy indexes 0 to 63. They are the store caption, ten condition slots
        ' (each a name label with From, To and Kara labels), the three option labels lbl11 to
        ' lbl13, and the sixteen column headings lblH01 to lblH16.
        Me.Line1 = CType(Me.GrpHead.Controls(0), DataDynamics.ActiveReports.Line)
        Me.lblTENPOH = CType(Me.GrpHead.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblTENPOCD = CType(Me.GrpHead.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblTENPONM = CType(Me.GrpHead.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lbl1 = CType(Me.GrpHead.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lbl2 = CType(Me.GrpHead.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.GrpHead.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.GrpHead.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.GrpHead.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.GrpHead.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lbl1Kara = CType(Me.GrpHead.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lbl2Kara = CType(Me.GrpHead.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lbl4Kara = CType(Me.GrpHead.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lbl3Kara = CType(Me.GrpHead.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lbl1From = CType(Me.GrpHead.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lbl1To = CType(Me.GrpHead.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lbl2From = CType(Me.GrpHead.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lbl2To = CType(Me.GrpHead.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lbl3From = CType(Me.GrpHead.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lbl4From = CType(Me.GrpHead.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lbl3To = CType(Me.GrpHead.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lbl4To = CType(Me.GrpHead.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lbl5Kara = CType(Me.GrpHead.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lbl6Kara = CType(Me.GrpHead.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lbl5From = CType(Me.GrpHead.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lbl6From = CType(Me.GrpHead.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lbl5To = CType(Me.GrpHead.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lbl6To = CType(Me.GrpHead.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.GrpHead.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.GrpHead.Controls(29), DataDynamics.ActiveReports.Label)
        Me.lbl7Kara = CType(Me.GrpHead.Controls(30), DataDynamics.ActiveReports.Label)
        Me.lbl8Kara = CType(Me.GrpHead.Controls(31), DataDynamics.ActiveReports.Label)
        Me.lbl7From = CType(Me.GrpHead.Controls(32), DataDynamics.ActiveReports.Label)
        Me.lbl8From = CType(Me.GrpHead.Controls(33), DataDynamics.ActiveReports.Label)
        Me.lbl7To = CType(Me.GrpHead.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lbl8To = CType(Me.GrpHead.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.GrpHead.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.GrpHead.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lbl9Kara = CType(Me.GrpHead.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lbl9From = CType(Me.GrpHead.Controls(39), DataDynamics.ActiveReports.Label)
        Me.lbl10From = CType(Me.GrpHead.Controls(40), DataDynamics.ActiveReports.Label)
        Me.lbl9To = CType(Me.GrpHead.Controls(41), DataDynamics.ActiveReports.Label)
        Me.lbl10To = CType(Me.GrpHead.Controls(42), DataDynamics.ActiveReports.Label)
        Me.lbl10Kara = CType(Me.GrpHead.Controls(43), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.GrpHead.Controls(44), DataDynamics.ActiveReports.Line)
        Me.lbl12 = CType(Me.GrpHead.Controls(45), DataDynamics.ActiveReports.Label)
        Me.lbl11 = CType(Me.GrpHead.Controls(46), DataDynamics.ActiveReports.Label)
        Me.lbl13 = CType(Me.GrpHead.Controls(47), DataDynamics.ActiveReports.Label)
        Me.lblH01 = CType(Me.GrpHead.Controls(48), DataDynamics.ActiveReports.Label)
        Me.lblH07 = CType(Me.GrpHead.Controls(49), DataDynamics.ActiveReports.Label)
        Me.lblH08 = CType(Me.GrpHead.Controls(50), DataDynamics.ActiveReports.Label)
        Me.lblH11 = CType(Me.GrpHead.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lblH12 = CType(Me.GrpHead.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lblH16 = CType(Me.GrpHead.Controls(53), DataDynamics.ActiveReports.Label)
        Me.lblH15 = CType(Me.GrpHead.Controls(54), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.GrpHead.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.GrpHead.Controls(56), DataDynamics.ActiveReports.Label)
        Me.lblH09 = CType(Me.GrpHead.Controls(57), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.GrpHead.Controls(58), DataDynamics.ActiveReports.Label)
        Me.lblH02 = CType(Me.GrpHead.Controls(59), DataDynamics.ActiveReports.Label)
        Me.lblH03 = CType(Me.GrpHead.Controls(60), DataDynamics.ActiveReports.Label)
        Me.lblH04 = CType(Me.GrpHead.Controls(61), DataDynamics.ActiveReports.Label)
        Me.lblH05 = CType(Me.GrpHead.Controls(62), DataDynamics.ActiveReports.Label)
        Me.lblH06 = CType(Me.GrpHead.Controls(63), DataDynamics.ActiveReports.Label)

        ' Detail controls occupy indexes 0 to 16. Detail_Format reads lblSDate, lblTENPO and
        ' lblTENPOName to build bookmarks, and DataInitialize shows lblHINCOSI when gintSENMON is
        ' 1.
        Me.lblSDate = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblKYAKU = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblKYAKUNM = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblJAN = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblJANNM = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblNEBK = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblURKEI = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblURKIN = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblKOSU = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblBUMON = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblBUMONNM = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblTENPO = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblTENPOName = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblKUBNNM = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblREGNO = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblDENP = CType(Me.Detail.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblHINCOSI = CType(Me.Detail.Controls(16), DataDynamics.ActiveReports.Label)
    End Sub
#End Region

#Region "各セクション"
    ''' <summary>
    ''' WithEvents is required for the Handles clauses on GrpHead_Format and Detail_Format. The
    ''' handlers are attached when InitializeReport assigns these fields, not when they are
    ''' declared.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents GrpHead As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter

#End Region

#Region "レイアウト定義"
    ''' <summary>
    ''' Control references filled by InitializeReport. At run time the code changes their Text,
    ''' Visible or Left. None of them has its own event handler.
    ''' </summary>
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private lblTENPOH As DataDynamics.ActiveReports.Label
    Private lblTENPOCD As DataDynamics.ActiveReports.Label
    Private lblTENPONM As DataDynamics.ActiveReports.Label
    Private lbl1 As DataDynamics.ActiveReports.Label
    Private lbl2 As DataDynamics.ActiveReports.Label
    Private lbl3 As DataDynamics.ActiveReports.Label
    Private lbl4 As DataDynamics.ActiveReports.Label
    Private lbl5 As DataDynamics.ActiveReports.Label
    Private lbl6 As DataDynamics.ActiveReports.Label
    Private lbl1Kara As DataDynamics.ActiveReports.Label
    Private lbl2Kara As DataDynamics.ActiveReports.Label
    Private lbl4Kara As DataDynamics.ActiveReports.Label
    Private lbl3Kara As DataDynamics.ActiveReports.Label
    Private lbl1From As DataDynamics.ActiveReports.Label
    Private lbl1To As DataDynamics.ActiveReports.Label
    Private lbl2From As DataDynamics.ActiveReports.Label
    Private lbl2To As DataDynamics.ActiveReports.Label
    Private lbl3From As DataDynamics.ActiveReports.Label
    Private lbl4From As DataDynamics.ActiveReports.Label
    Private lbl3To As DataDynamics.ActiveReports.Label
    Private lbl4To As DataDynamics.ActiveReports.Label
    Private lbl5Kara As DataDynamics.ActiveReports.Label
    Private lbl6Kara As DataDynamics.ActiveReports.Label
    Private lbl5From As DataDynamics.ActiveReports.Label
    Private lbl6From As DataDynamics.ActiveReports.Label
    Private lbl5To As DataDynamics.ActiveReports.Label
    Private lbl6To As DataDynamics.ActiveReports.Label
    Private lbl7 As DataDynamics.ActiveReports.Label
    Private lbl8 As DataDynamics.ActiveReports.Label
    Private lbl7Kara As DataDynamics.ActiveReports.Label
    Private lbl8Kara As DataDynamics.ActiveReports.Label
    Private lbl7From As DataDynamics.ActiveReports.Label
    Private lbl8From As DataDynamics.ActiveReports.Label
    Private lbl7To As DataDynamics.ActiveReports.Label
    Private lbl8To As DataDynamics.ActiveReports.Label
    Private lbl9 As DataDynamics.ActiveReports.Label
    Private lbl10 As DataDynamics.ActiveReports.Label
    Private lbl9Kara As DataDynamics.ActiveReports.Label
    Private lbl9From As DataDynamics.ActiveReports.Label
    Private lbl10From As DataDynamics.ActiveReports.Label
    Private lbl9To As DataDynamics.ActiveReports.Label
    Private lbl10To As DataDynamics.ActiveReports.Label
    Private lbl10Kara As DataDynamics.ActiveReports.Label
    Private LineHead As DataDynamics.ActiveReports.Line
    Private lbl12 As DataDynamics.ActiveReports.Label
    Private lbl11 As DataDynamics.ActiveReports.Label
    Private lbl13 As DataDynamics.ActiveReports.Label
    Private lblH01 As DataDynamics.ActiveReports.Label
    Private lblH07 As DataDynamics.ActiveReports.Label
    Private lblH08 As DataDynamics.ActiveReports.Label
    Private lblH11 As DataDynamics.ActiveReports.Label
    Private lblH12 As DataDynamics.ActiveReports.Label
    Private lblH16 As DataDynamics.ActiveReports.Label
    Private lblH15 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH09 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    Private lblH02 As DataDynamics.ActiveReports.Label
    Private lblH03 As DataDynamics.ActiveReports.Label
    Private lblH04 As DataDynamics.ActiveReports.Label
    Private lblH05 As DataDynamics.ActiveReports.Label
    Private lblH06 As DataDynamics.ActiveReports.Label
    Private lblSDate As DataDynamics.ActiveReports.Label
    Private lblKYAKU As DataDynamics.ActiveReports.Label
    Private lblKYAKUNM As DataDynamics.ActiveReports.Label
    Private lblJAN As DataDynamics.ActiveReports.Label
    Private lblJANNM As DataDynamics.ActiveReports.Label
    Private lblNEBK As DataDynamics.ActiveReports.Label
    Private lblURKEI As DataDynamics.ActiveReports.Label
    Private lblURKIN As DataDynamics.ActiveReports.Label
    Private lblKOSU As DataDynamics.ActiveReports.Label
    Private lblBUMON As DataDynamics.ActiveReports.Label
    Private lblBUMONNM As DataDynamics.ActiveReports.Label
    Private lblTENPO As DataDynamics.ActiveReports.Label
    Private lblTENPOName As DataDynamics.ActiveReports.Label
    Private lblKUBNNM As DataDynamics.ActiveReports.Label
    Private lblREGNO As DataDynamics.ActiveReports.Label
    Private lblDENP As DataDynamics.ActiveReports.Label
    Private lblHINCOSI As DataDynamics.ActiveReports.Label
#End Region

#Region "改造用"
    '100421 MOD START
    Private Sub RptMT5051_Out_DataInitialize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        '最終ページの判断
        If gintIniTotalPage = 1 Then  'ページ数１ページ
            'ページ数
            Me.Label6.Left = 9.66
            ' SummaryRunning.All makes txtTotalPage a running summary over the whole report rather
            ' than per group or per page. In the one-page case txtPage and Label5 are hidden and
            ' Label6 is moved to a fixed left position.
            Me.txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            Me.txtPage.Visible = False
            Me.Label5.Visible = False
        End If


        With Me
            ' The three store header labels are first made visible and then hidden only for option
            ' 1. Their state therefore does not depend on what the layout file stored.
            .lblTENPOH.Visible = True
            .lblTENPOCD.Visible = True
            .lblTENPONM.Visible = True
        End With

        '店舗非表示
        If gintRbn3_Type = 1 Then
            ' Option 1 of gintRbn3_Type hides the store caption. The same value also selects the
            ' date-first bookmark in Detail_Format, and lbl13 prints the caption of that choice.
            With Me
                .lblTENPOH.Visible = False
                .lblTENPOCD.Visible = False
                .lblTENPONM.Visible = False
            End With
        End If

        'メーカー商品詳細表示
        If gintSENMON = 1 Then
            ' lblHINCOSI is only ever switched on here. With gintSENMON other than 1, its
            ' visibility is whatever the layout stored. FetchData fills the HINCOSI field under
            ' the same test.
            Me.lblHINCOSI.Visible = True
        End If

        '検索条件の設定
        Call sub検索条件設定処理()

        '明細
        Me.Fields.Add("PGMID")
        ' In unbound mode the Fields collection starts empty. Every name that FetchData or the
        ' header assignments below write must be added here first, because Fields(name) has no
        ' entry to write to until it is added.
        Me.Fields.Add("VER")
        Me.Fields.Add("SEQ")
        Me.Fields.Add("DATE")
        Me.Fields.Add("TITLE")
        Me.Fields.Add("TENPO_KEY")
        Me.Fields.Add("SDATE")
        Me.Fields.Add("TENPO")
        Me.Fields.Add("REGNO")
        Me.Fields.Add("DENP")
        Me.Fields.Add("BUMON")
        Me.Fields.Add("JAN")
        Me.Fields.Add("KYAKU")
        Me.Fields.Add("KOSU")
        Me.Fields.Add("URKIN")
        Me.Fields.Add("URKEI")
        Me.Fields.Add("NEBK")
        Me.Fields.Add("TENPONM")
        Me.Fields.Add("BUMONNM")
        Me.Fields.Add("JANNM")
        Me.Fields.Add("KYAKUNM")
        Me.Fields.Add("KUBNNM")
        ' HINCOSI is registered even when gintSENMON is not 1. In that case FetchData never
        ' assigns it.
        Me.Fields.Add("HINCOSI")

        '行カウンター
        i = 0
        ' These counters are reset at the start of each data pass. i restarts at 0 so that the
        ' first detail row of the report gets the WhiteSmoke background.
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True
        '共通ヘッダー
        Fields("TITLE").Value = gHeaderTitle
        ' TITLE, PGMID, VER, SEQ and DATE are assigned once here, and FetchData never assigns them
        ' again. Their values therefore stay the same for every record and page. DATE is taken
        ' from Now at this moment, so every page shows the same print time.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' SEQ is printed with no thousands separator and at least one digit.
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        '' 100814ADD　帳票ヘッダー変更
        Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

    End Sub
    '100421 MOD E N D
#End Region

#Region "セクションイベント"
    ''' <summary>
    ''' The engine calls this once per record in unbound mode. Each call either sets EOF to end the
    ''' report, or copies row mintI of gdtbMain_Disp into the registered fields and advances mintI.
    ''' For example, with three rows the calls read rows 0, 1 and 2, and the fourth call finds 3
    ''' &gt; 2 and ends. With no rows, the first call ends at once. DataInitialize does not reset
    ''' mintI, so a second run of the same instance ends immediately.
    ''' </summary>
    Private Sub RptMT5051_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        '終端
        If mintI > mintDetailMax - 1 Then
            ' Setting EOF and leaving before Row_M is assigned keeps the index from reading past
            ' the last row.
            eArgs.EOF = True   '@0814
            Exit Sub
        End If

        ' Rows are read by their position in gdtbMain_Disp.Rows. Any ordering must already be
        ' applied to the table's own rows, because a DataView sort over the table does not change
        ' what Rows.Item returns.
        Row_M = gdtbMain_Disp.Rows.Item(mintI)
        ' TENPO_KEY is reset to 0 for each row. With gintRbn3_Type other than 2, every row carries
        ' the same key. With 2, the key is the row's store code, so it changes whenever
        ' consecutive rows belong to different stores.
        Fields("TENPO_KEY").Value = 0

        If gintRbn3_Type = 2 Then
            Fields("TENPO_KEY").Value = CInt(Row_M("TENPO"))
        End If

        With Me
            ' These group-header labels are overwritten from each fetched row, so at any moment
            ' they hold the store of the most recently fetched row.
            .lblTENPOCD.Text = Format(CInt(Row_M("TENPO")), "#0")
            ' CStr on a DBNull column value throws InvalidCastException, and CInt does the same.
            ' So TENPONM, the other name columns and every numeric column read here must be
            ' non-null in each row.
            .lblTENPONM.Text = CStr(Row_M("TENPONM"))
        End With

        ' SDATE is an integer formatted into slashed groups. For example, 12345678 becomes
        ' "1234/56/78". A value with fewer than eight digits is zero-padded on the left.
        Fields("SDATE").Value = Format(CInt(Row_M("SDATE")), "0000/00/00")
        ' "#0" prints the number with no separators and at least one digit, so 1234 stays "1234"
        ' and 0 becomes "0". CInt first rounds a fractional value to the nearest integer, sending
        ' halves to the even neighbour. For example, 2.5 becomes 2 and 3.5 becomes 4.
        Fields("TENPO").Value = Format(CInt(Row_M("TENPO")), "#0")
        Fields("TENPONM").Value = CStr(Row_M("TENPONM"))
        Fields("KUBNNM").Value = CStr(Row_M("KUBNNM"))
        ' REGNO and DENP follow the same "#0" rule. A value such as 1050 prints as "1050" with no
        ' separator, unlike the amount columns further down.
        Fields("REGNO").Value = Format(CInt(Row_M("REGNO")), "#0")
        Fields("DENP").Value = Format(CInt(Row_M("DENP")), "#0")
        ' KYAKU and JAN go through CLng because values longer than ten digits, such as a 13-digit
        ' article code, exceed Integer's 2,147,483,647 and would overflow CInt.
        Fields("KYAKU").Value = Format(CLng(Row_M("KYAKU")), "#0")
        Fields("KYAKUNM").Value = CStr(Row_M("KYAKUNM"))
        ' BUMON goes through CInt like TENPO, REGNO and DENP, so these codes must stay within
        ' Integer range. Only KYAKU and JAN are widened to Long.
        Fields("BUMON").Value = Format(CInt(Row_M("BUMON")), "#0")
        Fields("BUMONNM").Value = CStr(Row_M("BUMONNM"))
        Fields("JAN").Value = Format(CLng(Row_M("JAN")), "#0")
        Fields("JANNM").Value = CStr(Row_M("JANNM"))
        ' "#,##0" inserts thousands separators and always prints at least one digit. For example,
        ' 1234567 becomes "1,234,567" and 0 becomes "0". A negative amount keeps its minus sign.
        Fields("KOSU").Value = Format(CInt(Row_M("KOSU")), "#,##0")
        ' The URKIN field is filled from the source column UKIN. Renaming either name must keep
        ' this mapping.
        Fields("URKIN").Value = Format(CInt(Row_M("UKIN")), "#,##0")
        ' URKEI and NEBK are also converted with CInt, so each value must fit in Integer. An
        ' amount such as 2,500,000,000 is outside that range and would fail at this conversion.
        Fields("URKEI").Value = Format(CInt(Row_M("URKEI")), "#,##0")
        Fields("NEBK").Value = Format(CInt(Row_M("NEBK")), "#,##0")

        ' MAKERNM and HINCOSI are read only when gintSENMON is 1. Otherwise the source table does
        ' not need those columns and the field stays unset.
        If gintSENMON = 1 Then
            ' Appending 28 spaces makes even an empty maker name longer than the 16 passed to
            ' Fncバイトカット. One space then separates that cut name from HINCOSI.
            strMakerNM = Fncバイトカット(CStr(Row_M("MAKERNM")) & Space(28), 16)
            Fields("HINCOSI").Value = strMakerNM & Space(1) & (CStr(Row_M("HINCOSI")))
        End If
        ' mintI advances exactly once per fetched row, after all fields are filled. An early exit
        ' before this line would fetch the same row again.
        mintI = mintI + 1
        ' EOF False tells the engine that the fields now hold a record to print. The engine makes
        ' the next FetchData call after it has processed that record.
        eArgs.EOF = False
    End Sub

    ''' <summary>
    ''' Runs for each detail record as it is laid out, after FetchData has filled the fields for
    ''' that record. It adds a bookmark built from caption texts and from the row's date and store
    ''' labels, then picks the background colour from the parity of i.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim intcnt As Integer

        ' Entry 1 of gudt帳票ヘッダー項目Data supplies both bookmark captions. sub検索条件設定処理 uses the same
        ' entry for the lblH01 and lblH02 column headings.
        intcnt = 1
        ' As an example, take captions X and Y, date text D, store 5 and store name N. Option 1
        ' gives "X：D\(Y:5)N" and option 2 gives "(Y:5)N\X：D". The separator after the date caption
        ' is a full-width colon, while the one inside the parentheses is an ASCII colon.
        Select Case gintRbn3_Type
            Case 1

                ' In an ActiveReports bookmark, "\" separates tree levels. With option 1, the tree
                ' is date first, then store. With option 2, it is store first, then date. Any
                ' other gintRbn3_Type adds no bookmark for the row.
                Me.Detail.AddBookmark(gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm1 & "：" & Me.lblSDate.Text & _
                                         "\" & "(" & gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm2 & _
                                         ":" & Me.lblTENPO.Text & ")" & Me.lblTENPOName.Text)
            ' Option 2 puts the store node first, matching the store-based TENPO_KEY that
            ' FetchData sets under the same option.
            Case 2

                Me.Detail.AddBookmark("(" & gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm2 & _
                                         ":" & Me.lblTENPO.Text & ")" & Me.lblTENPOName.Text & "\" & _
                                         gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm1 & "：" & Me.lblSDate.Text)
        End Select


        '-----２行間隔・ゼブラ-----
        If i Mod 2 = 0 Then
            ' The parity of i decides the colour. After a reset to 0, the first, third and fifth
            ' rows get WhiteSmoke and the second and fourth get White.
            Me.Detail.BackColor = System.Drawing.Color.WhiteSmoke
        Else
            Me.Detail.BackColor = System.Drawing.Color.White
        End If
        ' The counter is incremented after the test, so the value tested is the row's position
        ' since the last reset.
        i = i + 1
    End Sub

    ''' <summary>
    ''' Its only effect is the stripe reset. It runs each time the group header section is
    ''' formatted, so the stripe restarts at every group start the layout produces.
    ''' </summary>
    Private Sub GrpHead_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpHead.Format
        ' Restarting the stripe counter here keeps the alternation aligned to each group rather
        ' than to the whole report.
        i = 0
    End Sub

#End Region

#Region "検索条件設定処理"
    ''' <summary>
    ''' Builds the print-range block of the group header. It collects the chosen conditions, orders
    ''' them by POSY, fills up to ten label slots, then sets the three option labels and the sixteen
    ''' column headings.
    ''' </summary>
    Private Sub sub検索条件設定処理()
        ' dtbTitle_O starts as a table with no columns. subdtbTitle_New_Set gives it its five
        ' columns before any row is stored.
        Dim dtbTitle_O As New DataTable
        Dim dtbTitle_N As DataTable
        Dim varSortStr As String
        Dim rowGet As DataRowView
        Dim intmax As Integer
        ' The sort string names no direction, so DataView.Sort orders the rows by POSY ascending.
        varSortStr = " POSY "

        ' The schema must exist before Sub検索条件格納 runs, because that routine creates rows with
        ' NewRow and fills them by column name.
        Call subdtbTitle_New_Set(dtbTitle_O)
        ' intmax starts at -1 and Sub検索条件格納 increments it once per added row, so afterwards it
        ' equals the row count minus one.
        intmax = -1
        ' intmax is passed ByRef, so the count built while rows are stored comes back here. It is
        ' then handed on to limit the label loop in Sub検索条件設定.
        Call Sub検索条件格納(dtbTitle_O, intmax)

        '-----ソートの実行-----
        Dim dv As DataView = dtbTitle_O.DefaultView
        ' Setting Sort on a DataView only changes the view's order, not dtbTitle_O.Rows. The rows
        ' are copied into a schema clone so that Rows(0), Rows(1)... follow ascending POSY.
        ' Sub検索条件設定 reads the rows by index.
        dtbTitle_N = dtbTitle_O.Clone 'スキーマのコピー
        dv.Sort = varSortStr
        '-----ソートしたデータをデータテーブルへ代入-----
        For Each rowGet In dv
            ' ImportRow copies each row's values into dtbTitle_N in the view's order. dtbTitle_N
            ' was cloned from dtbTitle_O, so the column names and types match.
            dtbTitle_N.ImportRow(rowGet.Row)
        Next
        ' The unsorted table is cleared and replaced by the sorted copy. From here on, dtbTitle_O
        ' refers only to the ordered rows.
        dtbTitle_O.Clear()
        dtbTitle_O = dtbTitle_N
        '-----ヘッダー設定-------
        Sub検索条件設定(dtbTitle_O, intmax)

        dtbTitle_O = Nothing

        ' intcnt serves as the entry index into the global arrays and is set just before each
        ' block that uses it. Each block therefore depends only on its own assignment.
        Dim intcnt As Integer
        '-----2009/1/23 ①第４条件-----
        intcnt = 2
        ' Each option label is shown only when its entry's flag is 1. Entry 2 is paired with
        ' gintRbn2_Type, entry 1 with gintRbn1_Type, and entry 3 with gintRbn3_Type. The label
        ' order on the report is lbl11, lbl12, lbl13, not the entry order.
        If gudtラジオボックス項目Data(intcnt).mintFlag = 1 Then
            Me.lbl11.Visible = True
            ' A type value outside 1 to 8 leaves the label visible with whatever text the layout
            ' gave it.
            Select Case gintRbn2_Type
                Case 1
                    ' Each option label is the group name, two spaces, and the caption of the
                    ' selected choice.
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm1
                ' Each Case takes the caption with the matching suffix: value 1 uses mstrchkNm1,
                ' value 2 uses mstrchkNm2, and so on up to 8. For example, a group name G with
                ' mstrchkNm2 equal to C prints "G  C" when gintRbn2_Type is 2.
                Case 2
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm2
                Case 3
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm3
                Case 4
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm4
                Case 5
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm5
                Case 6
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm6
                Case 7
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm7
                Case 8
                    Me.lbl11.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm8
            End Select
        End If
        '-----2009/1/23 ②第５条件-----
        intcnt = 1
        ' lbl12 follows the same rules as lbl11, paired with entry 1 and gintRbn1_Type. If the
        ' entry's flag is not 1, the label keeps its layout state, because nothing here hides it.
        If gudtラジオボックス項目Data(intcnt).mintFlag = 1 Then
            Me.lbl12.Visible = True
            Select Case gintRbn1_Type
                Case 1
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm1
                Case 2
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm2
                Case 3
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm3
                Case 4
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm4
                Case 5
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm5
                Case 6
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm6
                Case 7
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm7
                Case 8
                    Me.lbl12.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm8
            End Select
        End If

        '-----2009/1/23 ③第６条件-----
        intcnt = 3
        ' lbl13 shows gintRbn3_Type. The same value hides the store caption in DataInitialize,
        ' chooses TENPO_KEY in FetchData and picks the bookmark shape in Detail_Format. The
        ' printed option and those behaviours therefore come from one setting.
        If gudtラジオボックス項目Data(intcnt).mintFlag = 1 Then
            Me.lbl13.Visible = True
            Select Case gintRbn3_Type
                Case 1
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm1
                Case 2
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm2
                Case 3
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm3
                Case 4
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm4
                Case 5
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm5
                Case 6
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm6
                Case 7
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm7
                Case 8
                    Me.lbl13.Text = gudtラジオボックス項目Data(intcnt).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intcnt).mstrchkNm8
            End Select


        End If

        '-----明細見出し-----
        intcnt = 1
        ' All sixteen column headings come from entry 1 of gudt帳票ヘッダー項目Data. The same entry
        ' supplies the date and store captions used in the row bookmarks.
        Me.lblH01.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm1
        ' Heading n is filled from mstrHeaderNm n. The lblH fields were bound out of numeric order
        ' in InitializeReport, but here each one is matched by its name, so that order has no
        ' effect.
        Me.lblH02.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm2
        Me.lblH03.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm3
        Me.lblH04.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm4
        Me.lblH05.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm5
        Me.lblH06.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm6
        Me.lblH07.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm7
        Me.lblH08.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm8
        Me.lblH09.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm9
        Me.lblH10.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm10
        Me.lblH11.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm11
        Me.lblH12.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm12
        Me.lblH13.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm13
        Me.lblH14.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm14
        Me.lblH15.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm15
        Me.lblH16.Text = gudt帳票ヘッダー項目Data(intcnt).mstrHeaderNm16

    End Sub

#End Region

#Region "ユーザー関数定義"
    '----------------------------------------------
    '検索結果タイトル処理
    '-----------------------------------------------
    Private Sub subdtbTitle_New_Set(ByRef dtbtitle As DataTable)
        ' Clear removes only rows. Columns.Add with a name that is already present throws
        ' DuplicateNameException, so the table passed in must have no columns yet. The DataTable
        ' created fresh in sub検索条件設定処理 meets this.
        dtbtitle.Clear()
        ' NAME, FROM and To are strings that are later read back with CStr. POSY is an Integer, so
        ' the DataView sort is numeric: POSY 9 sorts before 10, whereas a string sort would put
        ' "10" first.
        dtbtitle.Columns.Add("NAME", GetType(String))
        dtbtitle.Columns.Add("POSY", GetType(Integer))
        dtbtitle.Columns.Add("FROM", GetType(String))
        ' This column is named "To", while the rows write "TO". DataColumnCollection lookups fall
        ' back to a case-insensitive match when the name is unambiguous, so both refer to this
        ' column. Adding a second column differing only in case would break those lookups.
        dtbtitle.Columns.Add("To", GetType(String))
        dtbtitle.Columns.Add("TOFLAG", GetType(Integer))

        ' These defaults are applied when NewRow creates a row, so a column that a branch leaves
        ' unassigned reads back as "" or 0 rather than DBNull.
        dtbtitle.Columns("NAME").DefaultValue = ""
        dtbtitle.Columns("POSY").DefaultValue = 0
        dtbtitle.Columns("FROM").DefaultValue = ""
        dtbtitle.Columns("To").DefaultValue = ""
        ' The defaults matter downstream. Rows that never set TO or TOFLAG read back as "" and 0,
        ' and Sub検索条件設定 calls CInt on TOFLAG for every row. A DBNull there would raise
        ' InvalidCastException instead.
        dtbtitle.Columns("TOFLAG").DefaultValue = 0
    End Sub
    ''' <summary>
    ''' Adds one row per active condition on the print-range form, numbering them through intJ. Each
    ''' row holds the condition name with "*" removed, its POSY, its From and To text, and whether
    ''' To is to be printed.
    ''' </summary>
    Private Sub Sub検索条件格納(ByRef dtbTitle As DataTable, ByRef intJ As Integer)

        ' Each stored row is created with NewRow, filled by column name and appended with
        ' Rows.Add. Every path that increments intJ also adds exactly one row. This keeps intJ
        ' equal to the row count minus one, which Sub検索条件設定 relies on when it reads rows by index.
        Dim dtbTitle_Work As DataRow
        ' This local i hides the report's stripe counter field, so this loop leaves the row
        ' striping untouched.
        Dim i As Integer
        ' The loop bound decides which Case branches can run. Only conditions 1 to 20 are looked
        ' at.
        For i = 1 To 20 '条件の数（今後のために20コ）

            ' All form values are read through the shared gFrmプリント範囲 at the moment DataInitialize
            ' runs. That form must still exist and still hold the entries to be printed when the
            ' report starts.
            With gFrmプリント範囲

                Select Case i
                    Case 1
                        '店舗
                        If .gudt項目Data(i).mintFlag = 1 Or gintIni処理店舗 <> 99999 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            ' POSY is copied from the item's mintPosY. It is the only sort key, so
                            ' the printed order of conditions follows mintPosY ascending, not the
                            ' case number.
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            ' "*" is stripped from the form's item name before it is printed.
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt店舗From.Text
                            If gintIni処理店舗 = 99999 Then
                                dtbTitle_Work("TO") = gFrmプリント範囲.txt店舗To.Text
                                dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                        ' Flags 10 and 11 add a row that reads "自由選択" with no To side. For the
                        ' store condition, this can come in addition to the row above when
                        ' gintIni処理店舗 is not 99999, giving two rows with the same POSY.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            ' A free-selection row sets TOFLAG 0 explicitly. Sub検索条件設定 therefore
                            ' shows only its NAME and the "自由選択" From text, with no separator or
                            ' To label.
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = "自由選択"
                            dtbTitle_Work("TO") = ""
                            dtbTitle_Work("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                    Case 2
                        '年月
                        If gFrmプリント範囲.lbl年月.Visible = True Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt年月From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt年月To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                    Case 3
                        '日付
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt日付From.Text
                            ' The To text and TOFLAG are copied only when the form's To box is
                            ' visible. Otherwise the row keeps TOFLAG 0 and prints the From date
                            ' alone.
                            If gFrmプリント範囲.txt日付To.Visible = True Then
                                dtbTitle_Work("TO") = gFrmプリント範囲.txt日付To.Text
                                dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If

                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    ' From this case onward, flag 1 adds a row holding both range ends and the
                    ' form's To flag. The cases differ only in which pair of text boxes they read.
                    Case 4
                        '商品大系
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt大分類From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt大分類To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 5
                        '商品分類
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt分類From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt分類To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 6
                        '部門
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt部門From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt部門To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                        ' For 部門, 仕入先, メーカー and 季節, flag 1 and flags 10 or 11 are exclusive. At
                        ' most one of the two rows is added for each.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = "自由選択"
                            dtbTitle_Work("TO") = ""
                            dtbTitle_Work("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                    Case 7
                        '仕入先
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt仕入先From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt仕入先To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = "自由選択"
                            dtbTitle_Work("TO") = ""
                            dtbTitle_Work("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                    Case 8
                        'メーカー
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txtメーカーFrom.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txtメーカーTo.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = "自由選択"
                            dtbTitle_Work("TO") = ""
                            dtbTitle_Work("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                    ' For conditions 9 to 18 and 20, only flag 1 adds a row. Flags 10 and 11 add
                    ' nothing here, whereas they do for conditions 1, 6, 7, 8 and 19.
                    Case 9
                        '商品
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt商品From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt商品To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 10
                        '得意先
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt得意先From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt得意先To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 11
                        '担当者
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt担当者From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt担当者To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 12
                        'クラス
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txtクラスFrom.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txtクラスTo.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 13
                        '委託区分
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt委託From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt委託To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                    Case 14
                        'レポート
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txtレポートFrom.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txtレポートTo.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 15
                        'レジ
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txtレジFrom.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txtレジTo.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 16
                        '品番
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt品番From.Text
                            ' The To box here is spelled txt品番to in lower case. Visual Basic
                            ' identifiers are not case-sensitive, so this refers to the same
                            ' member whatever the casing.
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt品番to.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 17
                        'カラー
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txtカラーFrom.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txtカラーTo.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 18
                        'サイズ
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txtサイズFrom.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txtサイズTo.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 19
                        '季節
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt季節From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt季節To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = "自由選択"
                            dtbTitle_Work("TO") = ""
                            dtbTitle_Work("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If

                    Case 20
                        '（１）年月日
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt年月日From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt年月日To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 21
                        '（２）年月日
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt年月日２From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt年月日２To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 22
                        '（３）年月日
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt年月日３From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt年月日３To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                    Case 23
                        '（４）年月日
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtbTitle_Work = dtbTitle.NewRow()
                            dtbTitle_Work("POSY") = .gudt項目Data(i).mintPosY
                            dtbTitle_Work("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtbTitle_Work("FROM") = gFrmプリント範囲.txt年月日４From.Text
                            dtbTitle_Work("TO") = gFrmプリント範囲.txt年月日４To.Text
                            dtbTitle_Work("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(dtbTitle_Work)
                        End If
                End Select

            End With

        Next
    End Sub

    ''' <summary>
    ''' Copies the sorted condition rows into the fixed label slots. The labels are only ever made
    ''' visible here, so slots past intmax keep their layout visibility.
    ''' </summary>
    Private Sub Sub検索条件設定(ByVal dtbTitle As DataTable, ByVal intmax As Integer)
        ' This local i hides the stripe counter field, as it does in Sub検索条件格納.
        Dim i As Integer
        Dim dtbTitle_Work As DataRow

        ' intmax is the zero-based index of the last condition row, or -1 when no condition was
        ' stored, in which case the loop does nothing. Only indexes 0 to 9 have a label slot, so
        ' with more than ten conditions, the ones with the highest POSY values are not printed.
        For i = 0 To intmax
            ' Rows(i) relies on intmax being the row count minus one. A larger intmax would index
            ' past the end of the table and throw IndexOutOfRangeException.
            dtbTitle_Work = dtbTitle.Rows(i)
            ' Slot n (lbl(n+1), lbl(n+1)From, lbl(n+1)To, lbl(n+1)Kara) shows the condition with
            ' the (n+1)th smallest POSY. For example, three conditions with POSY 30, 10 and 20
            ' fill lbl1, lbl2 and lbl3 with the 10, 20 and 30 rows in that order.
            Select Case i
                Case 0
                    ' The To value and its separator label appear only when TOFLAG is exactly 1.
                    ' Single-value and free-selection conditions carry TOFLAG 0, so they print the
                    ' From text alone.
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl1Kara.Visible = True
                            .lbl1To.Visible = True
                            ' TOFLAG is set to 1 only in branches that also set TO, so the To text
                            ' shown here always comes from the form's To box, not from the column
                            ' default.
                            .lbl1To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl1.Visible = True
                        .lbl1From.Visible = True
                        ' NAME already has "*" removed. FROM holds either the form's From text or
                        ' "自由選択" for a flag 10 or 11 row.
                        .lbl1.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl1From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                ' Cases 1 to 9 repeat case 0 for slots 2 to 10. Each case touches only its own
                ' four labels, so a slot's text and visibility come only from the row at its
                ' index.
                Case 1
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl2Kara.Visible = True
                            .lbl2To.Visible = True
                            .lbl2To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl2.Visible = True
                        .lbl2From.Visible = True
                        .lbl2.Text = CStr(dtbTitle_Work("NAME"))
                        ' From is always shown for a filled slot, even when its text is empty.
                        .lbl2From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                Case 2
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl3Kara.Visible = True
                            .lbl3To.Visible = True
                            .lbl3To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl3.Visible = True
                        .lbl3From.Visible = True
                        .lbl3.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl3From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                Case 3
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl4Kara.Visible = True
                            .lbl4To.Visible = True
                            .lbl4To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl4.Visible = True
                        .lbl4From.Visible = True
                        .lbl4.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl4From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                ' Later slots are reached only when enough conditions were stored. For example,
                ' with four conditions intmax is 3, the loop stops after case 3, and slots 5 to
                ' 10, including this one, stay as the layout left them.
                Case 4
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl5Kara.Visible = True
                            .lbl5To.Visible = True
                            .lbl5To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl5.Visible = True
                        .lbl5From.Visible = True
                        .lbl5.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl5From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                Case 5
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl6Kara.Visible = True
                            .lbl6To.Visible = True
                            .lbl6To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl6.Visible = True
                        .lbl6From.Visible = True
                        .lbl6.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl6From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                Case 6
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl7Kara.Visible = True
                            .lbl7To.Visible = True
                            .lbl7To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl7.Visible = True
                        .lbl7From.Visible = True
                        .lbl7.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl7From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                Case 7
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl8Kara.Visible = True
                            .lbl8To.Visible = True
                            .lbl8To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl8.Visible = True
                        .lbl8From.Visible = True
                        .lbl8.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl8From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                Case 8
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl9Kara.Visible = True
                            .lbl9To.Visible = True
                            .lbl9To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl9.Visible = True
                        .lbl9From.Visible = True
                        .lbl9.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl9From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
                ' Index 9 is the last slot. There is no Case Else, so rows at index 10 and above
                ' match no Case and pass through the loop without error.
                Case 9
                    If CInt(dtbTitle_Work("TOFLAG")) = 1 Then
                        With Me
                            .lbl10Kara.Visible = True
                            .lbl10To.Visible = True
                            .lbl10To.Text = CStr(dtbTitle_Work("TO"))
                        End With
                    End If
                    With Me
                        .lbl10.Visible = True
                        .lbl10From.Visible = True
                        .lbl10.Text = CStr(dtbTitle_Work("NAME"))
                        .lbl10From.Text = CStr(dtbTitle_Work("FROM"))
                    End With
            End Select
        Next

    End Sub


#End Region


End Class
