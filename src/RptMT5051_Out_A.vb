''' <summary>
''' Prints the rows of ModMT5051_Main.gdtbMain_Disp as an ActiveReports report in unbound mode, with
''' its layout driven by option values held in globals. DataInitialize runs once first: it sets
''' section and label visibility from gintRbn1_Type, gintRbn3_Type, gintSENMON and the page total,
''' fills the search-condition block from the print-range form, and registers every field. FetchData
''' then supplies one row per call, advancing mintI until it passes mintDetailMax, and copies
''' formatted values into fields and group-header labels. Detail_Format adds a bookmark for each row
''' and alternates row shading through the shared counter i, which GrpHead_Format resets.
''' </summary>
Public Class RptMT5051_Out_A
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "変数"

    ''' <summary>
    ''' Zero-based index of the next row FetchData reads from gdtbMain_Disp. It starts at 0 when the
    ''' instance is created, and only FetchData changes it, adding 1 for each row it returns.
    ''' </summary>
    Dim mintI As Integer = 0
    ''' <summary>
    ''' Shading counter that Detail_Format reads and increments. DataInitialize sets it to 0 and
    ''' GrpHead_Format sets it back to 0 on each group header, so the 1 given here is replaced
    ''' before any detail row is formatted.
    ''' </summary>
    Dim i As Integer = 1 ' 明細行数
    Dim mintGyo As Integer '印字行数
    Dim mintDataMax As Integer
    ''' <summary>
    ''' The row count is taken once, when the instance is created, so rows added to gdtbMain_Disp
    ''' afterwards are not fetched. The table must already exist at that point, or construction
    ''' fails.
    ''' </summary>
    Dim mintDetailMax As Integer = ModMT5051_Main.gdtbMain_Disp.Rows.Count ' 印字件数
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
    ''' FetchData sets this to the row it is about to emit, and every column read in FetchData goes
    ''' through it.
    ''' </summary>
    Dim Row_M As DataRow ' データ格納用

#End Region

    ''' <summary>
    ''' Field initializers, including mintDetailMax, run before InitializeReport is called here.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Active Reports デザイナで必要です。
        InitializeReport()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    ''' <summary>
    ''' The sections are declared WithEvents so the Handles clauses on Detail.Format and
    ''' GrpHead.Format attach when InitializeReport assigns these fields. Until that assignment, no
    ''' section handler is wired.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents GrpHead As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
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
    Private lblH16 As DataDynamics.ActiveReports.Label
    Private lblH15 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH09 As DataDynamics.ActiveReports.Label
    Private lblH02 As DataDynamics.ActiveReports.Label
    Private lblH03 As DataDynamics.ActiveReports.Label
    Private lblH04 As DataDynamics.ActiveReports.Label
    Private lblH06 As DataDynamics.ActiveReports.Label
    Private lblSUBCD As DataDynamics.ActiveReports.Label
    Private lblSUBNM As DataDynamics.ActiveReports.Label
    Private lblSUB As DataDynamics.ActiveReports.Label
    Private lblHINCOSI As DataDynamics.ActiveReports.Label
    Private lblMakerNM As DataDynamics.ActiveReports.Label
    Private lblSDate As DataDynamics.ActiveReports.Label
    Private lblKYAKU As DataDynamics.ActiveReports.Label
    Private lblKYAKUNM As DataDynamics.ActiveReports.Label
    Private lblNEBK As DataDynamics.ActiveReports.Label
    Private lblURKEI As DataDynamics.ActiveReports.Label
    Private lblURKIN As DataDynamics.ActiveReports.Label
    Private lblKOSU As DataDynamics.ActiveReports.Label
    Private lblBUMON As DataDynamics.ActiveReports.Label
    Private lblTENPO As DataDynamics.ActiveReports.Label
    Private lblTENPOName As DataDynamics.ActiveReports.Label
    Private lblKUBNNM As DataDynamics.ActiveReports.Label
    Private lblDENP As DataDynamics.ActiveReports.Label
    Private lblDMakerNM As DataDynamics.ActiveReports.Label
    Private lblDHINCOSI As DataDynamics.ActiveReports.Label

    ''' <summary>
    ''' Loads the layout from the embedded resource named here, then binds each section by name and
    ''' each control by its position inside its section. The positions must match the control order
    ''' in the layout. Moving or inserting a control in the designer shifts the indexes, which binds
    ''' a field to the wrong control or throws InvalidCastException where a Line ends up at an index
    ''' cast to Label.
    ''' </summary>
    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "MT5051.RptMT5051_Out_A.rpx")
        ' These section names must match the section names stored in the layout resource.
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GrpHead = CType(Me.Sections("GrpHead"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        ' PageHeader controls 0 to 11. Of these, code changes only Label5, Label6, txtPage and
        ' txtTotalPage, all in DataInitialize.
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
        ' GrpHead controls 0 to 64: the lblTENPO labels, ten name/From/Kara/To slots for search
        ' conditions, the option labels lbl11 to lbl13, the lblH column captions, and the sub-key
        ' labels that FetchData overwrites on each fetch.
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
        Me.lblH16 = CType(Me.GrpHead.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lblH15 = CType(Me.GrpHead.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.GrpHead.Controls(53), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.GrpHead.Controls(54), DataDynamics.ActiveReports.Label)
        Me.lblH09 = CType(Me.GrpHead.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lblH02 = CType(Me.GrpHead.Controls(56), DataDynamics.ActiveReports.Label)
        Me.lblH03 = CType(Me.GrpHead.Controls(57), DataDynamics.ActiveReports.Label)
        Me.lblH04 = CType(Me.GrpHead.Controls(58), DataDynamics.ActiveReports.Label)
        Me.lblH06 = CType(Me.GrpHead.Controls(59), DataDynamics.ActiveReports.Label)
        Me.lblSUBCD = CType(Me.GrpHead.Controls(60), DataDynamics.ActiveReports.Label)
        Me.lblSUBNM = CType(Me.GrpHead.Controls(61), DataDynamics.ActiveReports.Label)
        Me.lblSUB = CType(Me.GrpHead.Controls(62), DataDynamics.ActiveReports.Label)
        Me.lblHINCOSI = CType(Me.GrpHead.Controls(63), DataDynamics.ActiveReports.Label)
        Me.lblMakerNM = CType(Me.GrpHead.Controls(64), DataDynamics.ActiveReports.Label)
        ' Detail controls 0 to 13. Detail_Format reads the Text of lblSDate, lblTENPO,
        ' lblTENPOName, lblKYAKU and lblKYAKUNM to build bookmarks, and DataInitialize toggles
        ' lblBUMON, lblDMakerNM and lblDHINCOSI.
        Me.lblSDate = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblKYAKU = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblKYAKUNM = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblNEBK = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblURKEI = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblURKIN = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblKOSU = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblBUMON = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblTENPO = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblTENPOName = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblKUBNNM = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblDENP = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblDMakerNM = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblDHINCOSI = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.Label)
    End Sub

#Region "レポートイベント"

    ''' <summary>
    ''' Runs once, before the first FetchData. FetchData writes only into fields added here, so any
    ''' new field must be added in this method before FetchData can set it. The page-header values
    ''' assigned at the end keep the same value for the whole report.
    ''' </summary>
    Private Sub RptMT5051_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        ' ページ数が１ページの時
        If gintIniTotalPage = 1 Then
            ' For a one-page report, txtPage and Label5 are hidden and Label6 moves to 9.66 layout
            ' units (inches in ActiveReports). txtTotalPage switches to a running summary over the
            ' whole report.
            Me.Label6.Left = 9.66F
            Me.txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            Me.txtPage.Visible = False
            Me.Label5.Visible = False
        End If

        '表示
        Me.lblTENPOH.Visible = True
        ' The TENPO labels are made visible first, so gintRbn3_Type alone decides their final
        ' state, whatever the layout default is.
        Me.lblTENPOCD.Visible = True
        Me.lblTENPONM.Visible = True

        If gintRbn3_Type = 1 Then
            ' 表示
            Me.lblTENPOH.Visible = False
            ' Option 1 of gintRbn3_Type hides them. FetchData still writes their Text in that
            ' mode; the text just does not print.
            Me.lblTENPOCD.Visible = False
            Me.lblTENPONM.Visible = False
        End If

        '表示
        Me.lblBUMON.Visible = True
        ' lblBUMON and its caption lblH09 are reset to visible before gintRbn1_Type 2 gets a
        ' chance to hide them.
        Me.lblH09.Visible = True

        ' The base detail height is 0.2. The case below doubles it to 0.4 to make room for
        ' lblDMakerNM and lblDHINCOSI, which are turned on in the same case.
        Me.Detail.Height = 0.2F


        ' Only gintRbn1_Type 1 together with gintSENMON 1 grows the detail section. In mode 2 the
        ' same maker values are printed once per group by lblMakerNM and lblHINCOSI instead, and
        ' FetchData fills those in its Case 2.
        If gintRbn1_Type = 1 And gintSENMON = 1 Then
            Me.Detail.Height = 0.4F
            Me.lblDMakerNM.Visible = True
            Me.lblDHINCOSI.Visible = True
        End If
        If gintRbn1_Type = 2 Then
            ' Mode 2 hides the BUMON column and its caption, but FetchData still fills the BUMON
            ' field.
            Me.lblBUMON.Visible = False
            Me.lblH09.Visible = False

            If gintSENMON = 1 Then
                Me.lblMakerNM.Visible = True
                Me.lblHINCOSI.Visible = True
            End If
        End If

        ' 検索条件
        sub検索条件設定処理()


        ' Every field that FetchData or the end of this method assigns must appear in this list.
        Me.Fields.Add("PGMID")
        Me.Fields.Add("VER")
        Me.Fields.Add("SEQ")
        Me.Fields.Add("DATE")
        Me.Fields.Add("TITLE")
        Me.Fields.Add("TENPO_KEY")
        Me.Fields.Add("SDATE")
        Me.Fields.Add("TENPO")
        Me.Fields.Add("DENP")
        Me.Fields.Add("BUMON")
        Me.Fields.Add("KYAKU")
        Me.Fields.Add("KOSU")
        Me.Fields.Add("URKIN")
        Me.Fields.Add("URKEI")
        Me.Fields.Add("NEBK")

        ' These three name fields are filled on every fetch, whatever the mode.
        Me.Fields.Add("TENPONM")
        Me.Fields.Add("KYAKUNM")
        Me.Fields.Add("KUBNNM")

        ' DMAKERNM and DHINCOSI are registered in every mode, but FetchData writes them only when
        ' gintRbn1_Type is 1 and gintSENMON is 1.
        Me.Fields.Add("DMAKERNM")
        Me.Fields.Add("DHINCOSI")


        ' i restarts at 0, so the first detail row is shaded WhiteSmoke even before any group
        ' header resets it.
        i = 0
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True

        ' TITLE is gHeaderTitle followed by the chosen option name of radio group 1 in
        ' parentheses; for example, title T with option name N gives T(N). A gintRbn1_Type other
        ' than 1 or 2 leaves TITLE unset.
        Select Case gintRbn1_Type
            Case 1
                Me.Fields("TITLE").Value = gHeaderTitle & "(" & gudtラジオボックス項目Data(1).mstrchkNm1 & ")"
            Case 2
                Me.Fields("TITLE").Value = gHeaderTitle & "(" & gudtラジオボックス項目Data(1).mstrchkNm2 & ")"
        End Select
        Me.Fields("PGMID").Value = gstrPGMID
        Me.Fields("VER").Value = gstrVER
        ' "#######0" prints the sequence without separators or leading zeros: 42 gives 42, and 0
        ' gives 0.
        Me.Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' Now() is read once here, so every page shows the time DataInitialize ran, not the time
        ' each page was printed. HH uses the 24-hour clock.
        Me.Fields("DATE").Value = Format(Now(), "印字日時 : yyyy年MM月dd日 HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Called repeatedly by the engine; each call that does not set EOF emits one record built from
    ''' the row at mintI. Rows are used in table order with no filtering, so any sorting or grouping
    ''' order must already be present in gdtbMain_Disp.
    ''' </summary>
    Private Sub RptMT5051_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData

        ' Ends the report once mintI passes the last row index allowed by mintDetailMax.
        If Me.mintI > mintDetailMax - 1 Then
            ' With an empty table mintDetailMax is 0, so the very first call ends the data (0 >
            ' -1) and no detail row prints.
            eArgs.EOF = True
        Else
            ' A DBNull in any column read below makes its CInt, CLng or CStr throw, so every
            ' column used here must hold a value.
            Row_M = ModMT5051_Main.gdtbMain_Disp.Rows(Me.mintI)

            ' TENPO_KEY is 0 for every row unless gintRbn3_Type is 2, where it takes the store
            ' number. Only in mode 2 does the value change from row to row, and it changes exactly
            ' when TENPO changes.
            Me.Fields("TENPO_KEY").Value = 0
            If gintRbn3_Type = 2 Then
                Me.Fields("TENPO_KEY").Value = CInt(Row_M("TENPO"))
            End If

            ' The group-header store labels are overwritten on every fetch rather than bound to a
            ' field, so they hold the values of the most recently fetched row.
            Me.lblTENPOCD.Text = Format(CInt(Row_M("TENPO")), "#0")
            Me.lblTENPONM.Text = CStr(Row_M("TENPONM"))

            ' CInt requires SDATE to lie within the Integer range. The pattern inserts slashes as
            ' literal characters, so 11112233 becomes 1111/22/33, and a shorter value is
            ' zero-padded on the left: 112233 becomes 0011/22/33.
            Me.Fields("SDATE").Value = Format(CInt(Row_M("SDATE")), "0000/00/00")
            Me.Fields("TENPO").Value = Format(CInt(Row_M("TENPO")), "#0")
            Me.Fields("TENPONM").Value = CStr(Row_M("TENPONM"))
            Me.Fields("KUBNNM").Value = CStr(Row_M("KUBNNM"))
            ' "#0" prints at least one digit with no separators: 0 gives 0, and 1234 gives 1234.
            Me.Fields("DENP").Value = Format(CInt(Row_M("DENP")), "#0")

            ' The two modes swap which key goes on the detail line and which goes on the group
            ' header. Mode 1 prints JAN and JANNM on each row and puts KYAKU and KYAKUNM into
            ' lblSUBCD and lblSUBNM; mode 2 does the reverse. The detail fields are named KYAKU
            ' and KYAKUNM in both modes.
            Select Case gintRbn1_Type
                Case 1
                    ' CLng is used instead of CInt so that JAN and KYAKU values above Integer's
                    ' limit of 2,147,483,647 still convert.
                    Me.Fields("KYAKU").Value = Format(CLng(Row_M("JAN")), "#0")
                    Me.Fields("KYAKUNM").Value = CStr(Row_M("JANNM"))

                    ' In mode 1 the KYAKU code goes to the group header's sub-key label, which
                    ' lblSUB captions with the option name.
                    Me.lblSUBCD.Text = Format(CLng(Row_M("KYAKU")), "#0")
                    Me.lblSUBNM.Text = CStr(Row_M("KYAKUNM"))

                    If gintSENMON = 1 Then
                        ' The per-row maker fields are written only here, in mode 1 with
                        ' gintSENMON 1, matching the detail labels DataInitialize shows in that
                        ' mode.
                        Me.Fields("DMAKERNM").Value = CStr(Row_M("MAKERNM"))
                        Me.Fields("DHINCOSI").Value = CStr(Row_M("HINCOSI"))
                    End If


                Case 2
                    Me.Fields("KYAKU").Value = Format(CLng(Row_M("KYAKU")), "#0")
                    Me.Fields("KYAKUNM").Value = CStr(Row_M("KYAKUNM"))

                    Me.lblSUBCD.Text = Format(CLng(Row_M("JAN")), "#0")
                    Me.lblSUBNM.Text = CStr(Row_M("JANNM"))

                    If gintSENMON = 1 Then
                        ' In mode 2 the maker values go to group-header labels instead, and like
                        ' lblSUBCD they are overwritten on each fetch.
                        Me.lblMakerNM.Text = CStr(Row_M("MAKERNM"))
                        Me.lblHINCOSI.Text = CStr(Row_M("HINCOSI"))
                    End If
            End Select

            ' BUMON is written in both modes, even when DataInitialize has hidden lblBUMON.
            Me.Fields("BUMON").Value = Format(CInt(Row_M("BUMON")), "#0")

            ' "#,##0" adds thousands separators, so 1234567 becomes 1,234,567. CInt rounds a
            ' fractional source to the nearest integer with ties to even, so 2.5 prints as 2 and
            ' 3.5 as 4.
            Me.Fields("KOSU").Value = Format(CInt(Row_M("KOSU")), "#,##0")

            ' The URKIN field is filled from the UKIN column, not from a column named URKIN.
            Me.Fields("URKIN").Value = Format(CInt(Row_M("UKIN")), "#,##0")
            Me.Fields("URKEI").Value = Format(CInt(Row_M("URKEI")), "#,##0")
            Me.Fields("NEBK").Value = Format(CInt(Row_M("NEBK")), "#,##0")


            ' mintI advances only after the record is fully populated. EOF False tells the engine
            ' that this call produced a record.
            Me.mintI = Me.mintI + 1
            eArgs.EOF = False
        End If


    End Sub

    ''' <summary>
    ''' Runs for each detail record before it is rendered. It builds a bookmark path from the
    ''' labels' current text, with backslashes as level separators, so the bookmark tree nests date
    ''' and store (in an order set by gintRbn3_Type) above the row key. It then shades every other
    ''' row.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format
        Dim mstrBookMark As String = ""
        Dim mstrBookMark1 As String = ""
        ' All bookmark captions come from entry 1 of gudt帳票ヘッダー項目Data, the same entry sub検索条件設定処理
        ' uses for the column captions.
        Dim intIdx As Integer = 1

        ' Mode 1 puts the date level above the store level, and mode 2 puts the store above the
        ' date. With captions D and S, date 1111/22/33 and store 5 named X, mode 1 gives
        ' D:1111/22/33\(S:5)X and mode 2 gives (S:5)X\D:1111/22/33. Any other value leaves this
        ' part empty.
        Select Case gintRbn3_Type
            Case 1
                'Tree View向けのBookMarkを作成
                mstrBookMark = gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm1 & ":" & Me.lblSDate.Text & "\" & _
                             "(" & gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm2 & ":" & Me.lblTENPO.Text & ")" & Me.lblTENPOName.Text

            Case 2
                mstrBookMark = "(" & gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm2 & ":" & Me.lblTENPO.Text & ")" & Me.lblTENPOName.Text & "\" & _
                              gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm1 & ":" & Me.lblSDate.Text

        End Select

        ' The key level begins with its own backslash. Its caption is HeaderNm11 in mode 1 and
        ' HeaderNm7 in mode 2, matching what lblH07 shows. Adding caption K, code 7 and name Y to
        ' the mode-1 example gives D:1111/22/33\(S:5)X\(K:7)Y.
        Select Case gintRbn1_Type
            Case 1
                mstrBookMark1 = "\(" & gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm11 & ":" & Me.lblKYAKU.Text & ")" & Me.lblKYAKUNM.Text

            Case 2
                mstrBookMark1 = "\(" & gudt帳票ヘッダー項目Data(intIdx).mstrHeaderNm7 & ":" & Me.lblKYAKU.Text & ")" & Me.lblKYAKUNM.Text
        End Select

        ' The two parts are joined into one path. If gintRbn1_Type is neither 1 nor 2, the path
        ' ends at the date and store levels.
        Me.Detail.AddBookmark(mstrBookMark & mstrBookMark1)

        ' Even counts are shaded. After a reset to 0, the first, third and fifth rows get
        ' WhiteSmoke, and the second and fourth get White.
        If i Mod 2 = 0 Then
            Me.Detail.BackColor = Color.WhiteSmoke ' 明細の背景に色を設定
        Else
            Me.Detail.BackColor = Color.White 'default  明細の背景に色を設定
        End If
        ' The increment comes after the colour is chosen, so the first row after a reset uses 0.
        i = i + 1
    End Sub

    ''' <summary>
    ''' Resets the shading counter each time the group header is formatted, so shading restarts with
    ''' WhiteSmoke under every header instead of continuing across groups.
    ''' </summary>
    Private Sub GrpHead_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GrpHead.Format

        'ページごとで処理   1ページの時
        i = 0

    End Sub

#End Region

#Region "サブルーチン"

    ''' <summary>
    ''' Builds the search-condition block of the group header. It collects one row per active
    ''' condition from the print-range form, sorts them by POSY, and hands them to Sub検索条件設定, which
    ''' fills the first ten lbl slots. It then writes the option summaries lbl11 to lbl13 and all
    ''' column captions. DataInitialize calls it once.
    ''' </summary>
    Private Sub sub検索条件設定処理()

        Dim dtbTitle_New As DataTable '画面で指定されたデータをコピーする
        Dim dtbretTitle_New As DataTable '格納終了後の開始日付、終了日付を並び替えるため
        Dim dtvTitle As DataView
        Dim intMax As Integer
        Dim strSort As String = " POSY "

        dtbTitle_New = New DataTable

        subdtbTitle_New_Set(dtbTitle_New)

        ' intMax starts at -1, and Sub検索条件格納 adds 1 for each row it stores, so afterwards it is
        ' the index of the last row. Three conditions give 2; none give -1, and then no slot is
        ' filled.
        intMax = -1

        Sub検索条件格納(dtbTitle_New, intMax)

        dtvTitle = dtbTitle_New.DefaultView

        ' Clone copies the columns and their defaults but no rows. Importing the rows in view
        ' order produces a table whose row order is the POSY order, which Sub検索条件設定 relies on
        ' because it reads Rows(i) by index.
        dtbretTitle_New = dtbTitle_New.Clone

        ' The sort is ascending by POSY. Rows stored with POSY 30, 10 and 20 come out as 10, 20,
        ' 30 and land in slots 1, 2 and 3 in that order.
        dtvTitle.Sort = strSort
        For Each drvTitle As DataRowView In dtvTitle
            dtbretTitle_New.ImportRow(drvTitle.Row)
        Next

        dtbTitle_New.Clear()
        dtbTitle_New = dtbretTitle_New

        Sub検索条件設定(dtbTitle_New, intMax)

        dtbTitle_New = Nothing

        ' This local i shadows the class field i, so the index changes below do not touch the
        ' row-shading counter. Entry 2 is matched against gintRbn2_Type.
        Dim i As Integer = 2 '月
        ' Each option label is shown only when its radio group's mintFlag is 1. Its text is the
        ' group name, two spaces, then the name of the selected option; for example, group G with
        ' option 3 named N gives "G  N". A type value outside 1 to 8 keeps the layout text, even
        ' though the label is made visible.
        If gudtラジオボックス項目Data(i).mintFlag = 1 Then
            Me.lbl11.Visible = True
            Select Case gintRbn2_Type
                Case 1
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm1
                Case 2
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm2
                Case 3
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm3
                Case 4
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm4
                Case 5
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm5
                Case 6
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm6
                Case 7
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm7
                Case 8
                    Me.lbl11.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm8
            End Select
        End If

        i = 1

        ' Group 1 follows gintRbn1_Type, the same value that chooses the detail columns, the title
        ' suffix and lblSUB.
        If gudtラジオボックス項目Data(i).mintFlag = 1 Then
            Me.lbl12.Visible = True
            Select Case gintRbn1_Type
                Case 1
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm1
                Case 2
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm2
                Case 3
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm3
                Case 4
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm4
                Case 5
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm5
                Case 6
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm6
                Case 7
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm7
                Case 8
                    Me.lbl12.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm8
            End Select
        End If

        i = 3
        ' Group 3 follows gintRbn3_Type, the value that also decides TENPO_KEY and the bookmark
        ' order.
        If gudtラジオボックス項目Data(i).mintFlag = 1 Then
            Me.lbl13.Visible = True
            Select Case gintRbn3_Type
                Case 1
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm1
                Case 2
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm2
                Case 3
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm3
                Case 4
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm4
                Case 5
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm5
                Case 6
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm6
                Case 7
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm7
                Case 8
                    Me.lbl13.Text = gudtラジオボックス項目Data(i).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(i).mstrchkNm8
            End Select
        End If

        i = 1
        ' All column captions come from header entry 1. H07 and H08 vary with gintRbn1_Type
        ' because the key column on the detail line changes between modes.
        Me.lblH01.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm1
        Me.lblH02.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm2
        Me.lblH03.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm3
        Me.lblH04.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm4
        Me.lblH06.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm6

        Select Case gintRbn1_Type
            Case 1
                Me.lblH07.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm11
                Me.lblH08.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm12
                ' lblSUB reuses the option name from the title suffix with a colon appended;
                ' option name N gives N:.
                Me.lblSUB.Text = gudtラジオボックス項目Data(1).mstrchkNm1 & ":"
            Case 2
                Me.lblH07.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm7
                Me.lblH08.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm8
                Me.lblSUB.Text = gudtラジオボックス項目Data(1).mstrchkNm2 & ":"
        End Select

        ' lblH09 gets its caption even in mode 2, where DataInitialize has already hidden it.
        Me.lblH09.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm9
        Me.lblH13.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm13
        Me.lblH14.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm14
        Me.lblH15.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm15
        Me.lblH16.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm16
        Exit Sub

    End Sub

    ''' <summary>
    ''' Defines the working schema: NAME, POSY (the sort key), FROM, To and TOFLAG. The defaults
    ''' matter because Sub検索条件格納 sometimes leaves TO and TOFLAG unset, and Sub検索条件設定 then reads
    ''' TOFLAG as 0 and leaves the To label as laid out. The table must not already have these
    ''' columns, since adding a duplicate column name throws DuplicateNameException.
    ''' </summary>
    Private Sub subdtbTitle_New_Set(ByRef dtbtitle As DataTable)

        dtbtitle.Clear()
        dtbtitle.Columns.Add("NAME", GetType(String))
        dtbtitle.Columns.Add("POSY", GetType(Integer))
        dtbtitle.Columns.Add("FROM", GetType(String))
        ' The column is named To, while callers index it as TO. DataColumnCollection falls back to
        ' a case-insensitive match when there is no exact one, so both spellings reach this
        ' column.
        dtbtitle.Columns.Add("To", GetType(String))
        dtbtitle.Columns.Add("TOFLAG", GetType(Integer))
        dtbtitle.Columns("NAME").DefaultValue = ""
        dtbtitle.Columns("POSY").DefaultValue = 0
        dtbtitle.Columns("FROM").DefaultValue = ""
        dtbtitle.Columns("To").DefaultValue = ""
        dtbtitle.Columns("TOFLAG").DefaultValue = 0


    End Sub

    ''' <summary>
    ''' Walks the print-range form's item list and appends one row to dtbTitle for each active item,
    ''' recording its POSY, its name with asterisks removed, and the From/To texts of that item's
    ''' text boxes; intJ goes up by one per appended row. Items 1, 6, 7, 8 and 19 also add a row
    ''' whose FROM is 自由選択 when their mintFlag is 10 or 11. Each case number is tied to a fixed pair
    ''' of text boxes on the form.
    ''' </summary>
    Private Sub Sub検索条件格納(ByRef dtbTitle As DataTable, ByRef intJ As Integer)

        Dim dtrRow As DataRow
        Dim i As Integer
        Dim mfrmpFrm As Frmプリント範囲.mFrmプリント範囲

        ' 0 :  明細選択　1:条件一覧　
        For i = 1 To 20
            ' The form reference is re-read from gFrmプリント範囲 on each pass. Every text value comes
            ' live from the form object, so it must still hold the user's entries when the report
            ' initializes.
            mfrmpFrm = gFrmプリント範囲
            Select Case i
                Case 1

                    ' Item 1 is stored when its flag is 1, or when gintIni処理店舗 is anything other
                    ' than 99999, regardless of the flag.
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Or gintIni処理店舗 <> 99999 Then
                        ' 他の処理店を選択したときに、コントロールがVisible=FALSEになっているため
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        ' Every asterisk is removed from the item name, so *ABC becomes ABC.
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt店舗From.Text


                        ' 他の処理店を選択したときに、コントロールがVisible=FALSEになっているため
                        If gintIni処理店舗 = 99999 Then
                            ' A To value is stored only when gintIni処理店舗 is 99999. Otherwise TO
                            ' stays empty and TOFLAG stays 0, so the slot prints only the From
                            ' text.
                            dtrRow("TO") = gFrmプリント範囲.txt店舗To.Text
                            dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        End If


                        dtbTitle.Rows.Add(dtrRow)
                    End If

                    ' A flag of 10 or 11 adds a separate row with the fixed FROM text 自由選択, an
                    ' empty TO and TOFLAG 0, so no range is printed for it.
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 10 Or mfrmpFrm.gudt項目Data(i).mintFlag = 11 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = "自由選択"
                        dtrRow("TO") = ""
                        dtrRow("TOFLAG") = 0
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 2
                    ' Item 2 is included according to whether the form's lbl年月 is visible, not
                    ' according to its mintFlag.
                    If gFrmプリント範囲.lbl年月.Visible = True Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt年月From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt年月To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 3
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt日付From.Text
                        ' Item 3 stores a To value only when txt日付To is visible. Otherwise TO and
                        ' TOFLAG keep their defaults, and only From is printed.
                        If gFrmプリント範囲.txt日付To.Visible = True Then
                            dtrRow("TO") = gFrmプリント範囲.txt日付To.Text
                            dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        End If
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 4
                    ' From here on, flag 1 stores both From and To and takes TOFLAG from the
                    ' item's mintToTxtFlag, so whether the range end prints is decided per item by
                    ' that flag.
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt大分類From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt大分類To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 5
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt分類From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt分類To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 6
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt部門From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt部門To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If
                    ' Item 6 can add a free-selection row in the same way as item 1, and items 7,
                    ' 8 and 19 repeat the same pair of checks.
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 10 Or mfrmpFrm.gudt項目Data(i).mintFlag = 11 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = "自由選択"
                        dtrRow("TO") = ""
                        dtrRow("TOFLAG") = 0
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 7
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then

                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt仕入先From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt仕入先To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)

                    End If
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 10 Or mfrmpFrm.gudt項目Data(i).mintFlag = 11 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = "自由選択"
                        dtrRow("TO") = ""
                        dtrRow("TOFLAG") = 0
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 8
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txtメーカーFrom.Text
                        dtrRow("TO") = gFrmプリント範囲.txtメーカーTo.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 10 Or mfrmpFrm.gudt項目Data(i).mintFlag = 11 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = "自由選択"
                        dtrRow("TO") = ""
                        dtrRow("TOFLAG") = 0
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 9
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt商品From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt商品To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 10
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt得意先From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt得意先To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 11
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt担当者From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt担当者To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 12
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txtクラスFrom.Text
                        dtrRow("TO") = gFrmプリント範囲.txtクラスTo.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 13
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt委託From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt委託To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 14
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txtレポートFrom.Text
                        dtrRow("TO") = gFrmプリント範囲.txtレポートTo.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 15
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txtレジFrom.Text
                        dtrRow("TO") = gFrmプリント範囲.txtレジTo.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 16
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt品番From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt品番to.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 17
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txtカラーFrom.Text
                        dtrRow("TO") = gFrmプリント範囲.txtカラーTo.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 18
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txtサイズFrom.Text
                        dtrRow("TO") = gFrmプリント範囲.txtサイズTo.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 19
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt季節From.Text
                        dtrRow("TO") = gFrmプリント範囲.txt季節To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 10 Or mfrmpFrm.gudt項目Data(i).mintFlag = 11 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = "自由選択"
                        dtrRow("TO") = ""
                        dtrRow("TOFLAG") = 0
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 20

                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt年月日From.Text ' 年　月　日
                        dtrRow("TO") = gFrmプリント範囲.txt年月日To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 21

                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt年月日２From.Text ' 年　月　日
                        dtrRow("TO") = gFrmプリント範囲.txt年月日２To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 22
                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt年月日３From.Text ' 年　月　日
                        dtrRow("TO") = gFrmプリント範囲.txt年月日３To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

                Case 23

                    If mfrmpFrm.gudt項目Data(i).mintFlag = 1 Then
                        intJ = intJ + 1
                        dtrRow = dtbTitle.NewRow()
                        dtrRow("POSY") = mfrmpFrm.gudt項目Data(i).mintPosY
                        dtrRow("NAME") = Replace(mfrmpFrm.gudt項目Data(i).mstrName, "*", "")
                        dtrRow("FROM") = gFrmプリント範囲.txt年月日４From.Text ' 年　月　日
                        dtrRow("TO") = gFrmプリント範囲.txt年月日４To.Text
                        dtrRow("TOFLAG") = mfrmpFrm.gudt項目Data(i).mintToTxtFlag
                        dtbTitle.Rows.Add(dtrRow)
                    End If

            End Select

        Next


    End Sub

    ''' <summary>
    ''' Copies the sorted rows into the fixed header slots: row i goes to lbl(i+1) and lbl(i+1)From,
    ''' and, when TOFLAG is 1, also to lbl(i+1)Kara and lbl(i+1)To. intmax is the last row index
    ''' from Sub検索条件格納, and with -1 the loop does not run. Only indexes 0 to 9 have a slot, so an
    ''' eleventh or later row is read but shown nowhere. Slots beyond the row count keep their
    ''' layout visibility.
    ''' </summary>
    Private Sub Sub検索条件設定(ByVal dtbTitle As DataTable, ByVal intmax As Integer)
        Dim dtrRow As DataRow
        Dim i As Integer
        For i = 0 To intmax
            dtrRow = dtbTitle.Rows(i)
            Select Case i
                Case 0
                    ' TOFLAG 1 reveals the Kara label and the To value. With 0, which includes the
                    ' default for rows that never set it, those labels stay as laid out.
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl1Kara.Visible = True
                        Me.lbl1To.Visible = True
                        Me.lbl1To.Text = CStr(dtrRow("TO"))
                    End If
                    ' The name and From value are shown for every stored row, whatever TOFLAG is.
                    Me.lbl1.Visible = True
                    Me.lbl1From.Visible = True
                    Me.lbl1.Text = CStr(dtrRow("NAME"))
                    Me.lbl1From.Text = CStr(dtrRow("FROM"))
                Case 1
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl2Kara.Visible = True
                        Me.lbl2To.Visible = True
                        Me.lbl2To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl2.Visible = True
                    Me.lbl2From.Visible = True
                    Me.lbl2.Text = CStr(dtrRow("NAME"))
                    Me.lbl2From.Text = CStr(dtrRow("FROM"))
                Case 2
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl3Kara.Visible = True
                        Me.lbl3To.Visible = True
                        Me.lbl3To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl3.Visible = True
                    Me.lbl3From.Visible = True
                    Me.lbl3.Text = CStr(dtrRow("NAME"))
                    Me.lbl3From.Text = CStr(dtrRow("FROM"))
                Case 3
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl4Kara.Visible = True
                        Me.lbl4To.Visible = True
                        Me.lbl4To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl4.Visible = True
                    Me.lbl4From.Visible = True
                    Me.lbl4.Text = CStr(dtrRow("NAME"))
                    Me.lbl4From.Text = CStr(dtrRow("FROM"))
                Case 4
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl5Kara.Visible = True
                        Me.lbl5To.Visible = True
                        Me.lbl5To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl5.Visible = True
                    Me.lbl5From.Visible = True
                    Me.lbl5.Text = CStr(dtrRow("NAME"))
                    Me.lbl5From.Text = CStr(dtrRow("FROM"))
                Case 5
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl6Kara.Visible = True
                        Me.lbl6To.Visible = True
                        Me.lbl6To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl6.Visible = True
                    Me.lbl6From.Visible = True
                    Me.lbl6.Text = CStr(dtrRow("NAME"))
                    Me.lbl6From.Text = CStr(dtrRow("FROM"))
                Case 6
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl7Kara.Visible = True
                        Me.lbl7To.Visible = True
                        Me.lbl7To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl7.Visible = True
                    Me.lbl7From.Visible = True
                    Me.lbl7.Text = CStr(dtrRow("NAME"))
                    Me.lbl7From.Text = CStr(dtrRow("FROM"))
                Case 7
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl8Kara.Visible = True
                        Me.lbl8To.Visible = True
                        Me.lbl8To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl8.Visible = True
                    Me.lbl8From.Visible = True
                    Me.lbl8.Text = CStr(dtrRow("NAME"))
                    Me.lbl8From.Text = CStr(dtrRow("FROM"))
                Case 8
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl9Kara.Visible = True
                        Me.lbl9To.Visible = True
                        Me.lbl9To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl9.Visible = True
                    Me.lbl9From.Visible = True
                    Me.lbl9.Text = CStr(dtrRow("NAME"))
                    Me.lbl9From.Text = CStr(dtrRow("FROM"))
                ' Row index 9 fills the tenth and last slot, following the same rule as the first.
                Case 9
                    If CInt(dtrRow("TOFLAG")) = 1 Then
                        Me.lbl10Kara.Visible = True
                        Me.lbl10To.Visible = True
                        Me.lbl10To.Text = CStr(dtrRow("TO"))
                    End If
                    Me.lbl10.Visible = True
                    Me.lbl10From.Visible = True
                    Me.lbl10.Text = CStr(dtrRow("NAME"))
                    Me.lbl10From.Text = CStr(dtrRow("FROM"))
            End Select

        Next

    End Sub


#End Region

End Class
