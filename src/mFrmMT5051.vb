' Drives a sales-history inquiry. On load it opens or borrows the database connection, shares it
' with the global master objects and reads the start-up settings. It then reads a Shift_JIS XML
' screen definition, writing built-in defaults when the file is absent, and splits its
' comma-separated records into the global item, check-box, radio and header arrays. When shown, it
' hands those arrays to gFrmプリント範囲, wires that form's events to handlers here and opens it
' modally, closing itself once the dialog returns. F12 there fetches detail rows through
' gFrmモニター明細 into gdtbMain; the display step filters and sorts them into gdtbMain_Disp and copies
' the criteria to gFrm抽出表示.
Imports System.Data.OracleClient
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Splitting
Imports DataDynamics.ActiveReports.Export.Pdf

Public Class mFrmMT5051

  '共通
  Dim mblnDBOpen As Boolean
  '画面項目
  Private mstr画面定義_File As String = "\INI\MT5051_売上履歴問合せ.xml"
  ''' <summary>
  ''' Full path of the definition file, built in subXml_画面定義_Read by appending mstr画面定義_File, which
  ''' begins with a backslash, to the startup folder; both the read and the default write use it.
  ''' </summary>
  Private mstrXml画面定義_File As String
  ''' <summary>
  ''' The same encoding is used for reading and for writing the definition, so the Japanese text in
  ''' the records round-trips unchanged.
  ''' </summary>
  Private Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")
  ''' <summary>
  ''' Deserialized screen definition. Each field is one comma-separated record that subXml_to_項目Data
  ''' splits by position, and element 0 of every record is ignored.
  ''' </summary>
  Public mXml画面定義 As XmlData
  ''' <summary>
  ''' One serializer instance serves both the read of an existing file and the write of the built-in
  ''' defaults.
  ''' </summary>
  Private serializer As XmlSerializer = New XmlSerializer(GetType(XmlData))

  '一覧表項目
  Dim mdecRec_Cnt As Decimal = 0.0
  Dim mdecRec_Cnt_M As Decimal = 0.0
  Dim mdecRec_Cnt_T As Decimal = 0.0
  Dim mTxtBox As NnsTextBox.NnsTextBox
  '自由設定用
  Private mintTag As Integer

  ''' <summary>
  ''' Raw command-line text captured in Load; it is split on commas into gudtCommandData only at the
  ''' end of subXml_to_項目Data.
  ''' </summary>
  Dim mstrCommand As String
  ''' <summary>
  ''' Last focus code seen by gFrmプリント範囲_Got. It starts at 0, so the first real focus code is always
  ''' handled, while repeated focus on the same code is ignored.
  ''' </summary>
  Dim mintBakGot_e As Integer

  ''' <summary>
  ''' Each flag makes the matching free-selection list in gFrmプリント範囲 load at most once per run of
  ''' this form; nothing here resets them.
  ''' </summary>
  Dim mblnBumonFree_Get As Boolean = False
  Dim mblnMakerFree_Get As Boolean = False
  Dim mblnkisetFree_Get As Boolean = False


  ''' <summary>
  ''' Writes the staff number, staff level and last CSV write path back into the shared settings
  ''' before psb共通終了 runs. The connection is closed only when this form opened it, so a connection
  ''' borrowed from an already open caller stays open. The globals are released last, because the
  ''' settings are written through gobjCommDB before it becomes Nothing.
  ''' </summary>
  Private Sub mFrmMT5051_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    '最後のフォームの時

    '---コモン情報保存
    gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
    ' The staff number above is written padded to five digits, so 42 becomes 00042; the level uses
    ' format 0, so a level of 3 is written as 3.
    gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
    gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
    gobjCommDB.psb共通終了()

    ' mblnDBOpen is True only when Load opened the connection itself; otherwise the connection
    ' belongs to the caller and is left open.
    If mblnDBOpen = True Then
      gobjCommDB.mcnnMate.Close()
    End If
    gobjCommDB = Nothing
    gobjTenpo = Nothing
    gobjDbnri = Nothing
    gobjBunri = Nothing
    gobjBumon = Nothing
    gobjTanto = Nothing
    gobjSiire = Nothing
    gobjMaker = Nothing
    gobjRegmf = Nothing
    gobjSystm = Nothing
    gobjClass = Nothing
    gobjSname = Nothing

    gFrmMs_Get = Nothing
    gFrmモニター明細 = Nothing
    gFrmプリント範囲 = Nothing

  End Sub

  ''' <summary>
  ''' Runs start-up in a fixed order: common start, connection, wiring the connection and gobjCommDB
  ''' into every master object, system date, settings, option lookups, screen definition, period
  ''' settings, and finally the DataTable schemas. A failure in the common start or the connection
  ''' ends the process with End, so none of the later steps runs.
  ''' </summary>
  Private Sub mFrmMT5051_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    gstrAPL_PATH = Application.StartupPath
    gobjCommDB.mstrPATH = gstrAPL_PATH

    ' A False result ends the whole process. The startup path is assigned to gobjCommDB just
    ' before this call.
    If gobjCommDB.pfc共通開始(Nothing) = False Then
      MsgBox("プログラム開始できませんでした。強制終了いたします。")
      End
    End If
    'ログイン済
    If mcnnMate.State = ConnectionState.Closed Then
      'データベースオープン
      If gobjCommDB.pfcDBOpen() = False Then
        MsgBox("データベースに接続できませんでした。強制終了いたします。")
        End
      Else
        ' When the connection was closed, this form opens one through gobjCommDB, adopts it, and
        ' records ownership in mblnDBOpen so FormClosed closes it.
        mcnnMate = gobjCommDB.mcnnMate
        mblnDBOpen = True
      End If
    Else
      ' An already open connection is reused. gobjCommDB adopts it and mblnDBOpen stays False, so
      ' it is not closed on exit.
      gobjCommDB.mcnnMate = mcnnMate
      mblnDBOpen = False
    End If

    '---DB設定
    gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
    ' Every master object and helper form below receives the same connection, so all lookups run
    ' on the one connection chosen above.
    gobjDbnri.mcnnMate = gobjCommDB.mcnnMate
    gobjBunri.mcnnMate = gobjCommDB.mcnnMate
    gobjBumon.mcnnMate = gobjCommDB.mcnnMate
    gobjTanto.mcnnMate = gobjCommDB.mcnnMate
    gobjSiire.mcnnMate = gobjCommDB.mcnnMate
    gobjMaker.mcnnMate = gobjCommDB.mcnnMate
    gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
    gobjKmf.mcnnMate = gobjCommDB.mcnnMate
    gobjClass.mcnnMate = gobjCommDB.mcnnMate
    gobjSname.mcnnMate = gobjCommDB.mcnnMate
    gobjRegmf.mcnnMate = gobjCommDB.mcnnMate
    gobjSystm.mcnnMate = gobjCommDB.mcnnMate
    gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
    gFrmモニター明細.gcnnMate = gobjCommDB.mcnnMate
    gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate

    ' The same gobjCommDB instance is handed to each object that uses the common services.
    gobjTenpo.mobjcommDB = gobjCommDB
    gobjDbnri.mobjcommDB = gobjCommDB
    gobjBunri.mobjcommDB = gobjCommDB
    gobjBumon.mobjcommDB = gobjCommDB
    gobjTanto.mobjcommDB = gobjCommDB
    gobjSiire.mobjcommDB = gobjCommDB
    gobjMaker.mobjcommDB = gobjCommDB
    gobjRegmf.mobjcommDB = gobjCommDB
    gobjSystm.mobjcommDB = gobjCommDB
    gobjSyohn.mobjcommDB = gobjCommDB
    gobjKmf.mobjcommDB = gobjCommDB
    gobjClass.mobjcommDB = gobjCommDB
    gobjSname.mobjcommDB = gobjCommDB
    gFrmプリント範囲.gobjCommDB = gobjCommDB

    'システム日付時間の取得
    gobjCommDB.pfcGetSysdate()
    ' The start date and time are taken once from pfcGetSysdate and kept for the whole run.
    gintSTART_Date = gobjCommDB.mintSYSDATE
    gintSTART_Time = gobjCommDB.mintSYSDATE_Time

    ' Settings are copied into globals through CInt, CLng and CBool. A non-numeric value in any
    ' numeric setting throws here and stops the load.
    gintIni会社 = CInt(gobjCommDB.Xml初期設定.Xml会社)
    gintIni店舗 = CInt(gobjCommDB.Xml初期設定.Xml店舗)
    gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
    gintIni端末 = CInt(gobjCommDB.Xml初期設定.Xml端末)
    gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
    glngIni担当者 = CLng(gobjCommDB.Xml初期設定.Xml担当者)
    gintInt複数起動 = CInt(gobjCommDB.Xml初期設定.Xml複数起動)
    gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
    gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
    gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
    gintIniCSV_READ_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_READ_Last)
    gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
    gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
    gintIniCSV_WRITE_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last)
    gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
    gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
    gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
    gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
    gintIni端末Level = CInt(gobjCommDB.Xml初期設定.Xml端末Level)
    gintIni担当Level = CInt(gobjCommDB.Xml初期設定.Xml担当Level)
    gintIniメンテMode = CInt(gobjCommDB.Xml初期設定.XmlメンテMode)
    gblnIni実行chk = CBool(gobjCommDB.Xml初期設定.Xml実行チェック)
    gintIniSuperPassWord = CInt(gobjCommDB.Xml初期設定.XmlSuperPassWord)
    gintIniPrintNo = CInt(gobjCommDB.Xml初期設定.XmlPrintNo)
    gintIni検索 = CInt(gobjCommDB.Xml初期設定.Xml検索)
    gintIni処理店舗 = CInt(gobjCommDB.Xml初期設定.Xml処理店舗)
    gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
    gintIni週開始曜日 = CInt(gobjCommDB.Xml初期設定.Xml週開始曜日)
    gintIni下代表示 = CInt(gobjCommDB.Xml初期設定.Xml下代表示)
    gintIniTotalPage = CInt(gobjCommDB.Xml初期設定.XmlTotalPage)

    ' Each option defaults to 0. It is replaced only when fncその他名_get finds the record for company
    ' gintIni会社, main 999 and the given sub number, in which case mdecVALUE1 becomes the option
    ' value.
    gintSyohnTenpoLock = 0
    With gobjSname
      .mudtSNAME(0).mintKAISYA = gintIni会社
      .mudtSNAME(0).mintMAIN = 999
      .mudtSNAME(0).mlngSUB = 40
      If .fncその他名_get() = True Then
        gintSyohnTenpoLock = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
      End If
    End With
    ' gobjSyohn receives the value read above, which is 0 when the lookup failed.
    gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock

    ' A gintSENMON of 1 later adds the maker request, the MAKER and MAKERNM values and HINCOSI to
    ' each detail row; any other value leaves those columns at their defaults.
    gintSENMON = 0
    gintColor_Select = 0
    gintSize_Select = 0
    With gobjSname
      .mudtSNAME(0).mintKAISYA = gintIni会社
      .mudtSNAME(0).mintMAIN = 999
      .mudtSNAME(0).mlngSUB = 49
      If .fncその他名_get() = True Then
        gintColor_Select = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
      End If
      ' The same mudtSNAME(0) slot is reused for each lookup, so company, main and sub are set
      ' again before every call.
      .mudtSNAME(0).mintKAISYA = gintIni会社
      .mudtSNAME(0).mintMAIN = 999
      .mudtSNAME(0).mlngSUB = 50
      If .fncその他名_get() = True Then
        gintSize_Select = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
      End If
      .mudtSNAME(0).mintKAISYA = gintIni会社
      .mudtSNAME(0).mintMAIN = 999
      .mudtSNAME(0).mlngSUB = 52
      If .fncその他名_get() = True Then
        gintSENMON = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
      End If
    End With

    'Paramater取得
    mstrCommand = Command()

    ' Reading the definition also parses mstrCommand into gudtCommandData, so mstrCommand has to
    ' be captured before this call.
    Call subXml_画面定義_Read()
    ' The system record is cleared and keyed by company before fncシステム_get fills the start month
    ' and closing day.
    Call gobjSystm.subシステム_Clear_All()
    gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
    Call gobjSystm.fncシステム_get()    '期首月と締日取得
    gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
    gint締日 = gobjSystm.mudtSYSTM(0).mintSIME

    ' The schemas are created once here and later code only clears these tables. A second call
    ' would add the same column names again and throw.
    Call subMainDataTable_Set()
    Call subMain_SyohnDataTable_Set()
    Call subMain_kyakuDataTable_Set()
    Call subMain_DispDataTable_Set()
    Call subKyakuDataTable_Set()
    Call subSyohnDataTable_Set()

  End Sub

  ''' <summary>
  ''' Hands the definition data and the event handlers to gFrmプリント範囲, builds its header and function
  ''' bar, and then blocks in ShowDialog. All user work happens inside that dialog through the
  ''' handlers wired here, and this form closes as soon as the dialog returns.
  ''' </summary>
  Private Sub FrmMT5051_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    With gFrmプリント範囲
      'イベント論理付け
      AddHandler .Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo
      AddHandler .Frmプリント範囲_Disp_New_Go, AddressOf gFrmプリント範囲_Disp_New_Go
      AddHandler .Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
      AddHandler .Frmプリント範囲_TxtIn, AddressOf gFrmプリント範囲_TxtIn
      AddHandler .Frmプリント範囲_Lost, AddressOf gFrmプリント範囲_Lost

      AddHandler .Frmプリント範囲_Got, AddressOf gFrmプリント範囲_Got
      AddHandler .Frmプリント範囲_Txtchg, AddressOf gFrmプリント範囲_TxtChg
      AddHandler .Frmプリント範囲_Rbn1Chg, AddressOf gFrmプリント範囲_Rbn1Chg
      AddHandler .Frmプリント範囲_Rbn2Chg, AddressOf gFrmプリント範囲_Rbn2Chg
      AddHandler .Frmプリント範囲_Rbn3Chg, AddressOf gFrmプリント範囲_Rbn3Chg
      AddHandler .Frmプリント範囲_Chk1Chg, AddressOf gFrmプリント範囲_Chk1Chg
      AddHandler .Frmプリント範囲_Chk2chg, AddressOf gFrmプリント範囲_Chk2Chg

      ' The print range form receives the same relative definition path.
      .mstr画面定義_File = mstr画面定義_File

      ReDim .gudtCommandData(gudtCommandData.Length)
      ' After these assignments the print range form and this form refer to the same arrays, so
      ' values set through either side, such as the default radio choices below, are seen by both.
      .gudtCommandData = gudtCommandData

      ReDim .gudtチェックボックス項目Data(gudtチェックボックス項目Data.Length)
      .gudtチェックボックス項目Data = gudtチェックボックス項目Data

      ReDim .gudtラジオボックス項目Data(gudtラジオボックス項目Data.Length)
      .gudtラジオボックス項目Data = gudtラジオボックス項目Data

      ReDim .gudt項目Data(gudt項目Data.Length)
      .gudt項目Data = gudt項目Data
      ' Memo1 of item slot 0, the title record, supplies the header title. The window caption is
      ' the program id followed by that title with every full-width and half-width space removed.
      gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
      '---画面初期化
      .Text = gstrPGMID & Replace(Replace(gHeaderTitle, "　", ""), " ", "")

      'ヘッダー項目の作成
      With .CntHP
        ' Header slots 0 to 8 hold the title, name, version and the store, terminal and staff
        ' labels with their numbers; slot 11 is filled only when the definition names a printer.
        .mcntHP_Init()
        .mcntHP_NAME(0) = gHeaderTitle
        .mcntHP_NAME(1) = gstrName
        .mcntHP_NAME(2) = gstrVER
        .mcntHP_NAME(3) = "店舗番号:"
        ' Format ####0 prints the number without padding, so store 7 shows as 7; the staff number
        ' is shown padded to five digits further down.
        .mcntHP_NAME(4) = Format(gintIni店舗, "####0")

        .mcntHP_NAME(5) = "端末番号:"
        .mcntHP_NAME(6) = Format(gintIni端末, "####0")
        .mcntHP_NAME(7) = "担当者:"
        .mcntHP_NAME(8) = Format(glngIni担当者, "####0")
        If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
          .mcntHP_NAME(11) = mXml画面定義.Xmlプリンター
        End If
        .mcntHP_Disp()
      End With
      'ファンクションキーの整備
      With .CntFP
        ' mcntFPintF_FUNC marks a key as usable, L_NAME holds the key label and B_NAME the
        ' caption. Slots 13 and 17 carry labels F1 and F5 with a trailing space; gFrmプリント範囲_Out
        ' answers code 17 by opening the settings form.
        .mcntFP_Init()

        .mcntFPintF_FUNC(0) = True
        .mcntFPintF_FUNC(1) = True
        .mcntFPstrL_NAME(1) = "F1"
        .mcntFPstrB_NAME(1) = "終了"
        .mcntFPcolBColor(1) = Color.LightCoral
        .mcntFPcolFColor(1) = Color.Black

        .mcntFPintF_FUNC(3) = False
        .mcntFPstrL_NAME(3) = "F3"
        .mcntFPstrB_NAME(3) = "中止"
        .mcntFPcolBColor(3) = Color.LightPink
        .mcntFPcolFColor(3) = Color.Red

        .mcntFPintF_FUNC(5) = True
        .mcntFPstrL_NAME(5) = "F5"
        .mcntFPstrB_NAME(5) = "表示"
        .mcntFPcolBColor(5) = gcolB表示
        .mcntFPcolFColor(5) = gcolF表示

        .mcntFPintF_FUNC(6) = True
        .mcntFPstrL_NAME(6) = "F6"
        .mcntFPstrB_NAME(6) = "即印字"
        .mcntFPcolBColor(6) = gcolB即印字
        .mcntFPcolFColor(6) = gcolF即印字

        .mcntFPintF_FUNC(7) = True
        .mcntFPstrL_NAME(7) = "F7"
        .mcntFPstrB_NAME(7) = "ＰＤＦ"
        .mcntFPcolBColor(7) = gcolBＰＤＦ
        .mcntFPcolFColor(7) = gcolFＰＤＦ

        .mcntFPintF_FUNC(8) = True
        .mcntFPstrL_NAME(8) = "F8"
        .mcntFPstrB_NAME(8) = "ＣＳＶ"
        .mcntFPcolBColor(8) = gcolBＣＳＶ
        .mcntFPcolFColor(8) = gcolFＣＳＶ

        .mcntFPintF_FUNC(9) = True
        .mcntFPstrL_NAME(9) = "F9"
        .mcntFPstrB_NAME(9) = "再表示"
        .mcntFPcolBColor(9) = gcolBＣＳＶ
        .mcntFPcolFColor(9) = gcolFＣＳＶ

        .mcntFPintF_FUNC(12) = True
        .mcntFPstrL_NAME(12) = "F12"
        .mcntFPstrB_NAME(12) = "実行"
        .mcntFPcolBColor(12) = Color.White
        .mcntFPcolFColor(12) = Color.Black

        .mcntFPintF_FUNC(13) = False
        .mcntFPstrL_NAME(13) = "F1 "
        .mcntFPstrB_NAME(13) = "担当者"
        .mcntFPcolBColor(13) = Color.LightGray
        .mcntFPcolFColor(13) = Color.Black

        .mcntFPintF_FUNC(17) = False
        .mcntFPstrL_NAME(17) = "F5 "
        .mcntFPstrB_NAME(17) = "設定"
        .mcntFPcolBColor(17) = Color.LightGray
        .mcntFPcolFColor(17) = Color.Black


        ' Copies the usable flags of keys 1 to 24 into the print range form before the bar is
        ' drawn; the individual Fkey values set after this loop then override them.
        Dim I As Integer
        For I = 1 To 24
          gFrmプリント範囲.Fkey(I) = .mcntFPintF_FUNC(I)
        Next I
        .cntsubFP_Disp(1)

      End With

      '店選択情報クリア
      .mblnChk_Cancel = False

      ' The staff number is passed to the print range form and shown padded to five digits. It is
      ' copied back into glngIni担当者 when the user ends with F1.
      .glngIni担当者 = glngIni担当者
      .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
      .CntHP.mcntHP_Disp()


      'ファンクションキーセット
      .Fkey(1) = True
      .Fkey(3) = True
      ' F5 to F9 start disabled, so nothing can be displayed or output before a run. After F12
      ' finds rows, gFrmプリント範囲_Out enables F9, and a run with no rows disables it again.
      .Fkey(5) = False
      .Fkey(6) = False
      .Fkey(7) = False
      .Fkey(8) = False
      .Fkey(9) = False
      .Fkey(12) = True
      .Fkey(13) = True
      .Fkey(17) = True
      .subFkey_Function()

      ' Selects the third option of radio group 1 and the first option of radio group 3 as
      ' defaults. In the built-in definition these are 選択なし and 売上順.
      .gudtラジオボックス項目Data(1).mblnchkNm3_Chk = True
      .gudtラジオボックス項目Data(3).mblnchkNm1_Chk = True

      ' Both run before ShowDialog, so the processing type and the master index tables are ready
      ' when the dialog opens.
      Call subCommand_処理()  'コマンドのチェック
      Call subMF_Index_Get()

      .ShowDialog()
    End With

    ' Reached only after the print range dialog has closed, so this form lives exactly as long as
    ' that dialog.
    Me.Close()
  End Sub
  ''' <summary>
  ''' Turns the first command-line argument into gint処理タイプ. An empty argument gives 0, and Val reads
  ''' only the leading number, so 2x gives 2 and a non-numeric argument gives 0.
  ''' </summary>
  Private Sub subCommand_処理()

    If gudtCommandData(1).mstrConnand = "" Then
      gint処理タイプ = 0
    Else
      gint処理タイプ = CInt(Val(gudtCommandData(1).mstrConnand))
    End If

  End Sub
  Public Sub New()

    ' この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

    ' InitializeComponent() 呼び出しの後で初期化を追加します。

  End Sub

#Region "画面項目の設定"

  ''' <summary>
  ''' Loads the screen definition. An existing file is deserialized as Shift_JIS; otherwise the
  ''' built-in defaults are written to that path first, and either way subXml_to_項目Data then fills
  ''' the global arrays. Because subXml_to_項目Data runs inside the Try, a record with a non-numeric
  ''' field also lands in the Catch, shows message 90 and ends the process.
  ''' </summary>
  Private Sub subXml_画面定義_Read()

    mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File


    If File.Exists(mstrXml画面定義_File) Then

      Dim filStream As StreamReader
      filStream = New StreamReader(mstrXml画面定義_File, Shift_JIS)
      Try
        mXml画面定義 = CType(serializer.Deserialize(filStream), XmlData)
        filStream.Close()
        Call subXml_to_項目Data()
      Catch ex As Exception
        With gobjCommDB
          If .FncGET_MSG(90, 90) Then MsgBox(.mstrMsg_1)
        End With
        filStream.Close()
        End
      End Try

    Else
      ' The defaults are saved to disk, so the next start reads the file instead of building it
      ' again.
      Call subXML_NoFile()
      Call subXml_to_項目Data()
    End If
  End Sub

  ''' <summary>
  ''' Fills mXml画面定義 with built-in records and serializes it to mstrXml画面定義_File; this runs only
  ''' when that file does not exist. Item records follow the column order named in Xml名称: Name,
  ''' Flag, Key, PosX, PosY, Inde, Tabs, Home, Order, Note, NoteContents, ToTxtFlag, InitFrom,
  ''' InitTo, NnsMaxByte, CopyFlag, Memo1, Meno2, all after the ignored Dummy field.
  ''' </summary>
  Private Sub subXML_NoFile()
    '組込データ
    mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
    mXml画面定義.Xmlタイトル = "Dummy,           ,0001,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,売上明細問合せ                                             ,                  ,"
    mXml画面定義.Xml店舗 = "Dummy,店舗コード*:   ,0001,003,0220,0110,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
    mXml画面定義.Xml年月 = "Dummy,対象年月*:     ,0001,000,0220,0160,0002,0001,0900,00000,0002,年月                  ,000000001,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"
    mXml画面定義.Xml日付 = "Dummy,対象日付*:     ,0001,001,0220,0185,0003,0001,0900,00000,0002,日付                  ,000000001,0000000000000,0000088888888,0000000007,00000000,基準日付を設定してください。                                   ,                  ,"
    mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0220,0215,0000,0000,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"
    mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0220,0265,0000,0000,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"
    mXml画面定義.Xml部門 = "Dummy,部門*:      　 ,0001,006,0220,0215,0006,0001,0005,00001,0000,部門                  ,000000001,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"
    mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0001,007,0220,0265,0007,0001,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"
    mXml画面定義.Xmlメーカー = "Dummy,メーカー*: ,0001,008,0220,0315,0008,0001,0009,00001,0000,メーカー              ,000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ,                  ,"
    mXml画面定義.Xml商品 = "Dummy,商品*:         ,0001,010,0220,0365,0009,0001,0101,00001,0000,商品　　              ,000000001,0000000000000,9999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"
    mXml画面定義.Xml得意先 = "Dummy,得意先*:     ,0001,012,0220,0415,0010,0001,0022,00001,0000,得意先　              ,000000001,0000000000001,9999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"
    mXml画面定義.Xml担当者 = "Dummy,担当者*:   　,0000,011,0220,0234,0000,0000,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"
    mXml画面定義.Xmlクラス = "Dummy,クラス*:   　,0000,009,0220,0498,0000,0000,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"
    mXml画面定義.Xml委託 = "Dummy,ランク設定 :   ,0000,019,0220,0480,0000,0000,0999,00001,0001,　　累積構成比(Ａランク)　　　　　累積構成比(Ｂランク)    ,000000001,0000000000070,0000000000090,0000000002,00000000,ＡＢランクの累積構成比を設定してください。　             　　　,                  ,"
    mXml画面定義.Xmlレポート = "Dummy,レポート : ,0000,015,0220,0520,0000,0000,0999,00001,0001,レポート　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ,                  ,"
    mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0000,020,0220,0430,0000,0000,0999,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"
    mXml画面定義.Xml品番 = "Dummy,品番*: 　　　　,0000,021,0220,0436,0000,0000,0030,00001,0000,品番番号　            ,000000001,           ,zzzzzzzzzzzzzzz,0000000015,00000001,品番を設定してください。　　　　　　　　　　　　     　　  ,                  ,"
    mXml画面定義.Xmlカラー = "Dummy,カラー*: 　　,0000,021,0220,0436,0000,0000,1308,00001,0000,カラー　　            ,000000001,0000000000000,0000000000999,0000000003,00000001,カラー番号を設定してください。　　　　　　　　　　　　     ,                  ,"
    mXml画面定義.Xmlサイズ = "Dummy,サイズ*: 　　,0000,021,0220,0486,0000,0000,1306,00001,0000,サイズ                ,000000001,0000000000000,0000000000099,0000000003,00000001,サイズ番号を設定してください。　　　　　　　　　　　　     ,                  ,"
    mXml画面定義.Xml季節 = "Dummy,シーズン*: 　　,0000,021,0220,0340,0000,0000,1303,00001,0000,シーズン              ,000000001,0000000000000,0000000000009,0000000001,00000001,シーズン番号を設定してください。　　　　　　　　　　　　   ,                  ,"
    mXml画面定義.Xml年月日 = "Dummy,  仕入期間*: ,0000,001,0220,0308,0000,0000,0900,00001,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,仕入期間を設定してください。                                 ,                  ,"
    mXml画面定義.Xml年月日２ = "Dummy,年月日２*: ,0000,001,0220,0436,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
    mXml画面定義.Xml年月日３ = "Dummy,年月日３*: ,0000,001,0220,0486,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
    mXml画面定義.Xml年月日４ = "Dummy,年月日４*: ,0000,001,0220,0536,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
    ' Check-box and radio records use another layout: Dummy, group flag, group caption, X, Y,
    ' width, height, then eight options of four fields each, namely flag, X, Y and caption.
    mXml画面定義.Xmlチェック1 = "Dummy,0,表示タイプ　,220,520,590,055,1,152,020,商品毎に表示,0,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6            ,0,588,014,box7,0,588,014,box8,"
    mXml画面定義.Xmlチェック2 = "Dummy,0,０を印字する,220,500,590,062,1,152,024,数量０を印字する,0,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,0,588,014,box7,0,588,014,box8,"
    mXml画面定義.Xmlラジオ1 = "　Dummy,1,選択タイプ　,220,465,590,062,1,150,024,顧客選択,1,300,024,商品選択,1,450,024,選択なし,0,040,105,仕入額  ,0,040,130,在庫数　,0,040,155,在庫額　        ,0,040,180,粗利益率,0,040,205,粗利益額,"
    mXml画面定義.Xmlラジオ2 = "　Dummy,0,期間指定    ,010,100,200,300,1,040,040,日 次   ,1,040,080,週      ,1,040,120,月　次  ,1,040,160,４半期  ,1,040,200,年　次  ,1,040,240,期間指定        ,0,588,014,box7,0,588,014,box8,"
    mXml画面定義.Xmlラジオ3 = "　Dummy,1,表示順　　　,220,520,590,055,1,152,024,売上順  ,1,300,024,店舗・売上順  ,0,040,080,仕入数  ,0,040,105,仕入額  ,0,040,130,在庫数　,0,040,155,在庫額　        ,0,040,180,粗利益率,0,040,205,粗利益額,"

    ' Report header records hold column captions in fields 1 to 30. sub帳票ヘッダー項目定義変換処理 reads up to
    ' index 30, so every header record needs at least 31 fields.
    mXml画面定義.Xml帳票ヘッダーA = "Dummy,日付,店舗,店舗名称,区分,レジ番号,伝票番号,顧客,顧客名称,部門,部門名称,商品,商品名称,数量,単価,売上売価,値引,,,,,,,,,,,,,,,,,,,,"
    mXml画面定義.Xml帳票ヘッダーB = "Dummy,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
    mXml画面定義.Xml帳票ヘッダーC = "Dummy,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
    mXml画面定義.Xml帳票ヘッダーD = "Dummy,日付,区分,店舗,店舗名称,レジ番号,伝票番号,顧客,部門,商品,数量,単価,売上売価,値引,伝票表示,部門名称,商品名称,顧客名称,,,メーカー名称,品番・カラー・サイズ,,,,,,,,,,,,,,"
    ' An empty printer name leaves header slot 11 unset in Shown.
    mXml画面定義.Xmlプリンター = ""


    ' Writing uses the same path and encoding as the read, so the file saved here is read back by
    ' the same code on the next start.
    Dim filStream As StreamWriter
    filStream = New StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
    serializer.Serialize(filStream, mXml画面定義)
    filStream.Close()

  End Sub

  ''' <summary>
  ''' Splits each record on commas and stores it in a fixed slot. Item records fill gudt項目Data 0 to
  ''' 23, the check records fill slots 1 and 2, the radio records slots 1 to 3, and header records A
  ''' to D slots 1 to 4. Later code reads these slots by number, for example 1 for the store, 3 for
  ''' the date, 6 for the department, 9 for the product and 16 for the part number, so changing the
  ''' slot numbers breaks those readers.
  ''' </summary>
  Private Sub subXml_to_項目Data()

    gudt項目Data(0).mintHome = 14

    Dim strData As String()
    strData = Split(mXml画面定義.Xmlタイトル, ",")
    Call sub各項目定義変換処理(strData, 0)

    strData = Split(mXml画面定義.Xml店舗, ",")
    Call sub各項目定義変換処理(strData, 1)

    strData = Split(mXml画面定義.Xml年月, ",")
    Call sub各項目定義変換処理(strData, 2)

    strData = Split(mXml画面定義.Xml日付, ",")
    Call sub各項目定義変換処理(strData, 3)

    strData = Split(mXml画面定義.Xml大分類, ",")
    Call sub各項目定義変換処理(strData, 4)

    strData = Split(mXml画面定義.Xml分類, ",")
    Call sub各項目定義変換処理(strData, 5)

    strData = Split(mXml画面定義.Xml部門, ",")
    Call sub各項目定義変換処理(strData, 6)

    strData = Split(mXml画面定義.Xml仕入先, ",")
    Call sub各項目定義変換処理(strData, 7)

    strData = Split(mXml画面定義.Xmlメーカー, ",")
    Call sub各項目定義変換処理(strData, 8)

    strData = Split(mXml画面定義.Xml商品, ",")
    Call sub各項目定義変換処理(strData, 9)

    strData = Split(mXml画面定義.Xml得意先, ",")
    Call sub各項目定義変換処理(strData, 10)

    strData = Split(mXml画面定義.Xml担当者, ",")
    Call sub各項目定義変換処理(strData, 11)

    strData = Split(mXml画面定義.Xmlクラス, ",")
    Call sub各項目定義変換処理(strData, 12)

    strData = Split(mXml画面定義.Xml委託, ",")
    Call sub各項目定義変換処理(strData, 13)

    strData = Split(mXml画面定義.Xmlレポート, ",")
    Call sub各項目定義変換処理(strData, 14)

    strData = Split(mXml画面定義.Xmlレジ, ",")
    Call sub各項目定義変換処理(strData, 15)

    strData = Split(mXml画面定義.Xml品番, ",")
    Call sub各項目定義変換処理(strData, 16)

    strData = Split(mXml画面定義.Xmlカラー, ",")
    Call sub各項目定義変換処理(strData, 17)

    strData = Split(mXml画面定義.Xmlサイズ, ",")
    Call sub各項目定義変換処理(strData, 18)

    strData = Split(mXml画面定義.Xml季節, ",")
    Call sub各項目定義変換処理(strData, 19)

    strData = Split(mXml画面定義.Xml年月日, ",")
    Call sub各項目定義変換処理(strData, 20)

    strData = Split(mXml画面定義.Xml年月日２, ",")
    Call sub各項目定義変換処理(strData, 21)

    strData = Split(mXml画面定義.Xml年月日３, ",")
    Call sub各項目定義変換処理(strData, 22)

    strData = Split(mXml画面定義.Xml年月日４, ",")
    Call sub各項目定義変換処理(strData, 23)

    strData = Split(mXml画面定義.Xmlチェック1, ",")
    Call subチェックボックス定義変換処理(strData, 1)

    strData = Split(mXml画面定義.Xmlチェック2, ",")
    Call subチェックボックス定義変換処理(strData, 2)

    strData = Split(mXml画面定義.Xmlラジオ1, ",")
    Call subラジオボックス定義変換処理(strData, 1)

    strData = Split(mXml画面定義.Xmlラジオ2, ",")
    Call subラジオボックス定義変換処理(strData, 2)

    strData = Split(mXml画面定義.Xmlラジオ3, ",")
    Call subラジオボックス定義変換処理(strData, 3)

    strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
    Call sub帳票ヘッダー項目定義変換処理(strData, 1)

    strData = Split(mXml画面定義.Xml帳票ヘッダーB, ",")
    Call sub帳票ヘッダー項目定義変換処理(strData, 2)

    strData = Split(mXml画面定義.Xml帳票ヘッダーC, ",")
    Call sub帳票ヘッダー項目定義変換処理(strData, 3)

    strData = Split(mXml画面定義.Xml帳票ヘッダーD, ",")
    Call sub帳票ヘッダー項目定義変換処理(strData, 4)

    ' The printer name goes into gstrPrinterNm, and the command line is parsed last, after every
    ' definition record.
    gstrPrinterNm = mXml画面定義.Xmlプリンター
    strData = Split(mstrCommand, ",")
    Call subＣｏｍｍａｎｄ項目定義変換処理(strData)


  End Sub

  ''' <summary>
  ''' Copies one check-box group into gudtチェックボックス項目Data(intI) by fixed position; the record needs
  ''' 39 fields, indices 0 to 38, or indexing throws. Flags go through CBool, so 1 becomes True and
  ''' 0 False, and option captions are trimmed. With the built-in Xmlチェック2 the group flag is 0, the
  ''' group sits at X 220 and Y 500 with size 590 by 062, and option 1 is enabled at 152, 024 with
  ''' caption 数量０を印字する.
  ''' </summary>
  Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)

    With gudtチェックボックス項目Data(intI)
      .mintFlag = CInt(strData(1))
      .mstrGbxNm = strData(2)
      .mintLocationX = CInt(strData(3))
      .mintLocationY = CInt(strData(4))
      .mintSizeWidth = CInt(strData(5))
      .mintSizeHeight = CInt(strData(6))
      .mblnchkNm1Flag = CBool(strData(7))
      .mintchkNm1_X = CInt(strData(8))
      .mintchkNm1_Y = CInt(strData(9))
      .mstrchkNm1 = strData(10).Trim
      .mblnchkNm2Flag = CBool(strData(11))
      .mintchkNm2_X = CInt(strData(12))
      .mintchkNm2_Y = CInt(strData(13))
      .mstrchkNm2 = strData(14).Trim
      .mblnchkNm3Flag = CBool(strData(15))
      .mintchkNm3_X = CInt(strData(16))
      .mintchkNm3_Y = CInt(strData(17))
      .mstrchkNm3 = strData(18).Trim

      .mblnchkNm4Flag = CBool(strData(19))
      .mintchkNm4_X = CInt(strData(20))
      .mintchkNm4_Y = CInt(strData(21))
      .mstrchkNm4 = strData(22).Trim

      .mblnchkNm5Flag = CBool(strData(23))
      .mintchkNm5_X = CInt(strData(24))
      .mintchkNm5_Y = CInt(strData(25))
      .mstrchkNm5 = strData(26).Trim
      .mblnchkNm6Flag = CBool(strData(27))
      .mintchkNm6_X = CInt(strData(28))
      .mintchkNm6_Y = CInt(strData(29))
      .mstrchkNm6 = strData(30).Trim

      .mblnchkNm7Flag = CBool(strData(31))
      .mintchkNm7_X = CInt(strData(32))
      .mintchkNm7_Y = CInt(strData(33))
      .mstrchkNm7 = strData(34).Trim

      .mblnchkNm8Flag = CBool(strData(35))
      .mintchkNm8_X = CInt(strData(36))
      .mintchkNm8_Y = CInt(strData(37))
      .mstrchkNm8 = strData(38).Trim
    End With

  End Sub

  ''' <summary>
  ''' Uses the same fixed layout as the check-box reader and writes into gudtラジオボックス項目Data(intI).
  ''' Field 0 is skipped, so the full-width space before Dummy in the built-in radio records has no
  ''' effect. With the built-in Xmlラジオ1, options 1 to 3 are enabled with captions 顧客選択, 商品選択 and
  ''' 選択なし, and options 4 to 8 have flag 0.
  ''' </summary>
  Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)

    With gudtラジオボックス項目Data(intI)
      .mintFlag = CInt(strData(1))
      .mstrGbxNm = strData(2)
      .mintLocationX = CInt(strData(3))
      .mintLocationY = CInt(strData(4))
      .mintSizeWidth = CInt(strData(5))
      .mintSizeHeight = CInt(strData(6))
      .mblnchkNm1Flag = CBool(strData(7))
      .mintchkNm1_X = CInt(strData(8))
      .mintchkNm1_Y = CInt(strData(9))
      .mstrchkNm1 = strData(10).Trim
      .mblnchkNm2Flag = CBool(strData(11))
      .mintchkNm2_X = CInt(strData(12))
      .mintchkNm2_Y = CInt(strData(13))
      .mstrchkNm2 = strData(14).Trim
      .mblnchkNm3Flag = CBool(strData(15))
      .mintchkNm3_X = CInt(strData(16))
      .mintchkNm3_Y = CInt(strData(17))
      .mstrchkNm3 = strData(18).Trim

      .mblnchkNm4Flag = CBool(strData(19))
      .mintchkNm4_X = CInt(strData(20))
      .mintchkNm4_Y = CInt(strData(21))
      .mstrchkNm4 = strData(22).Trim

      .mblnchkNm5Flag = CBool(strData(23))
      .mintchkNm5_X = CInt(strData(24))
      .mintchkNm5_Y = CInt(strData(25))
      .mstrchkNm5 = strData(26).Trim
      .mblnchkNm6Flag = CBool(strData(27))
      .mintchkNm6_X = CInt(strData(28))
      .mintchkNm6_Y = CInt(strData(29))
      .mstrchkNm6 = strData(30).Trim

      .mblnchkNm7Flag = CBool(strData(31))
      .mintchkNm7_X = CInt(strData(32))
      .mintchkNm7_Y = CInt(strData(33))
      .mstrchkNm7 = strData(34).Trim

      .mblnchkNm8Flag = CBool(strData(35))
      .mintchkNm8_X = CInt(strData(36))
      .mintchkNm8_Y = CInt(strData(37))
      .mstrchkNm8 = strData(38).Trim
    End With

  End Sub

  ''' <summary>
  ''' Maps one item record onto gudt項目Data(intI). ToTxtFlag is kept only when Flag is exactly 1, so
  ''' items with flag 0 or with the free-selection flags 10 and 11 always get 0. With the built-in
  ''' Xml店舗, Flag 0001 gives 1, Key 003 gives 3, ToTxtFlag 000000001 gives 1, and the range is 0 to
  ''' 99999.
  ''' </summary>
  Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

    With gudt項目Data(intI)
      .mstrName = strData(1)
      .mintFlag = CInt(strData(2))
      .mintKey = CInt(strData(3))
      .mintPosX = CInt(strData(4))
      .mintPosY = CInt(strData(5))
      .mintIndex = CInt(strData(6))
      .mintTabStop = CInt(strData(7))
      .mintHome = CInt(strData(8))
      .mintOrder = CInt(strData(9))
      .mintNoteFlag = CInt(strData(10))
      .mstrNoteContents = strData(11)
      If .mintFlag = 1 Then
        .mintToTxtFlag = CInt(strData(12))
      Else
        .mintToTxtFlag = 0
      End If
      '初期Fromが文字だったら
      If intI = 16 Then  '品番の位置番号
        ' Slot 16 is the part number, whose range is text: the built-in record has a blank From
        ' and a To of z characters, which CLng would reject. It is therefore stored in the string
        ' fields, while every other slot must hold numbers in fields 13 and 14.
        .mstrInitFrom = strData(13)
        .mstrInitTo = strData(14).Trim
      Else
        .mlngInitFrom = CLng(strData(13))
        .mlngInitTo = CLng(strData(14))
      End If

      .mintNnsMaxByte = CInt(strData(15))
      .mintCopyFlag = CInt(strData(16))
      .mstrMemo1 = strData(17)
      .mstrMemo2 = strData(18)

    End With

  End Sub


  ''' <summary>
  ''' Copies at most the first five comma-separated command-line arguments into gudtCommandData(1)
  ''' to (5) and ignores any further ones. An empty command line splits into one empty element, so
  ''' gudtCommandData(1) becomes empty and subCommand_処理 yields 0.
  ''' </summary>
  Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)

    For intCnt As Integer = 0 To strData.GetUpperBound(0)
      Select Case intCnt
        Case 0
          gudtCommandData(1).mstrConnand = strData(0)
        Case 1
          gudtCommandData(2).mstrConnand = strData(1)
        Case 2
          gudtCommandData(3).mstrConnand = strData(2)
        Case 3
          gudtCommandData(4).mstrConnand = strData(3)
        Case 4
          gudtCommandData(5).mstrConnand = strData(4)
      End Select
    Next

  End Sub

  ''' <summary>
  ''' Copies captions 1 to 30 of one report header record into gudt帳票ヘッダー項目Data(intI), without
  ''' trimming them.
  ''' </summary>
  Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

    With gudt帳票ヘッダー項目Data(intI)

      .mstrHeaderNm1 = strData(1)
      .mstrHeaderNm2 = strData(2)
      .mstrHeaderNm3 = strData(3)
      .mstrHeaderNm4 = strData(4)
      .mstrHeaderNm5 = strData(5)
      .mstrHeaderNm6 = strData(6)
      .mstrHeaderNm7 = strData(7)
      .mstrHeaderNm8 = strData(8)
      .mstrHeaderNm9 = strData(9)
      .mstrHeaderNm10 = strData(10)
      .mstrHeaderNm11 = strData(11)
      .mstrHeaderNm12 = strData(12)
      .mstrHeaderNm13 = strData(13)
      .mstrHeaderNm14 = strData(14)
      .mstrHeaderNm15 = strData(15)
      .mstrHeaderNm16 = strData(16)
      .mstrHeaderNm17 = strData(17)
      .mstrHeaderNm18 = strData(18)
      .mstrHeaderNm19 = strData(19)
      .mstrHeaderNm20 = strData(20)
      .mstrHeaderNm21 = strData(21)
      .mstrHeaderNm22 = strData(22)
      .mstrHeaderNm23 = strData(23)
      .mstrHeaderNm24 = strData(24)
      .mstrHeaderNm25 = strData(25)
      .mstrHeaderNm26 = strData(26)
      .mstrHeaderNm27 = strData(27)
      .mstrHeaderNm28 = strData(28)
      .mstrHeaderNm29 = strData(29)
      .mstrHeaderNm30 = strData(30)

    End With

  End Sub

#End Region

#Region "各マスター"
  ''' <summary>
  ''' Fills the code and name index tables for stores, suppliers, staff, departments and named
  ''' values. It is called once from Shown, because each helper adds columns and a second call would
  ''' fail on the duplicate names.
  ''' </summary>
  Private Sub subMF_Index_Get()

    subMF_Index_Get_Tenpo()
    subMF_Index_Get_Siire()
    subMF_Index_Get_Tanto()
    subMF_Index_Get_Bumon()
    subMF_Index_Get_SName()

  End Sub

  ''' <summary>
  ''' Gives gdtbTenpo an integer primary key CD and a name column, then lets gobjTenpo fill it for
  ''' the current company, so names can be found by code with Rows.Find.
  ''' </summary>
  Private Sub subMF_Index_Get_Tenpo()

    Dim keys(0) As DataColumn
    keys(0) = gdtbTenpo.Columns.Add("CD", GetType(Integer))
    gdtbTenpo.PrimaryKey = keys
    gdtbTenpo.Columns.Add("NM", GetType(String))

    With gobjTenpo
      .mintKAISYA = gintIni会社
      Call .fncSQL_DataTable_Index_Get(gdtbTenpo)
    End With
  End Sub

  Private Sub subMF_Index_Get_Siire()

    Dim keys(0) As DataColumn
    keys(0) = gdtbSiire.Columns.Add("CD", GetType(Integer))
    gdtbSiire.PrimaryKey = keys
    gdtbSiire.Columns.Add("NM", GetType(String))

    With gobjSiire
      .mintKAISYA = gintIni会社
      Call .fncSQL_DataTable_Index_Get(gdtbSiire)
    End With
  End Sub

  ''' <summary>
  ''' Staff codes use Long, unlike the Integer keys of the store, supplier and department tables.
  ''' </summary>
  Private Sub subMF_Index_Get_Tanto()

    Dim keys(0) As DataColumn
    keys(0) = gdtbTanto.Columns.Add("CD", GetType(Long))
    gdtbTanto.PrimaryKey = keys
    gdtbTanto.Columns.Add("NM", GetType(String))

    With gobjTanto
      .mintKAISYA = gintIni会社
      Call .fncSQL_DataTable_Index_Get(gdtbTanto)
    End With
  End Sub

  Private Sub subMF_Index_Get_Bumon()

    Dim keys(0) As DataColumn
    keys(0) = gdtbBumon.Columns.Add("CD", GetType(Integer))
    gdtbBumon.PrimaryKey = keys
    gdtbBumon.Columns.Add("NM", GetType(String))

    With gobjBumon
      .mintKaisya = gintIni会社
      Call .fncSQL_DataTable_Index_Get(gdtbBumon)
    End With
  End Sub

  ''' <summary>
  ''' Named values are keyed by MAIN and SUB together, so lookups need both numbers, as in the
  ''' option reads in Load.
  ''' </summary>
  Private Sub subMF_Index_Get_SName()

    Dim keys(1) As DataColumn
    keys(0) = gdtbsname.Columns.Add("MAIN", GetType(Integer))
    keys(1) = gdtbsname.Columns.Add("SUB", GetType(Long))
    gdtbsname.PrimaryKey = keys
    gdtbsname.Columns.Add("NM", GetType(String))

    With gobjSname
      .mintKaisya = gintIni会社
      Call .fncSQL_DataTable_Index_Get(gdtbsname)
    End With
  End Sub
#End Region

#Region "イベント処理"
  Public Sub gFrmプリント範囲_TxtIn(ByVal e As Integer)

    Select Case e
      Case 101
    End Select

  End Sub

  ''' <summary>
  ''' Runs when the print range form is shown: it refreshes the header title and puts the focus on
  ''' the store From box.
  ''' </summary>
  Public Sub gFrmプリント範囲_ShownGo()

    With gFrmプリント範囲
      .CntHP.mcntHP_NAME(0) = gHeaderTitle
      .CntHP.mcntHP_Disp()
      .txt店舗From.Focus()
    End With

  End Sub

  ''' <summary>
  ''' Chooses the first focus for a new entry. With gintIni処理店舗 at 99999, focus goes to the store
  ''' From box when item 1 has flag 1; otherwise it goes to the 年月日 From box and the store
  ''' free-selection list is opened. With any other value, focus starts at the date From box.
  ''' </summary>
  Public Sub gFrmプリント範囲_Disp_New_Go()


    With gFrmプリント範囲

      If gintIni処理店舗 = 99999 Then
        If .gudt項目Data(1).mintFlag = 1 Then
          .txt店舗From.Focus()
        Else
          .txt年月日From.Focus()
          .Sub店舗自由選択()
        End If

      Else
        .txt日付From.Focus()
      End If
    End With

  End Sub

  Public Sub gFrmプリント範囲_TxtChg(ByVal e As Integer)

    Select Case e
      Case 101
        With gFrmプリント範囲

        End With
    End Select

  End Sub

  ''' <summary>
  ''' Does nothing once the print range form has been released. Otherwise it clears mblnChk_Cancel
  ''' on every focus loss, so a cancel mark lasts for a single focus loss.
  ''' </summary>
  Public Sub gFrmプリント範囲_Lost(ByVal e As Integer)

    If gFrmプリント範囲 Is Nothing = True Then

      Exit Sub
    End If

    With gFrmプリント範囲
      'ガイド処理
      If .mblnChk_Cancel = False Then
        Select Case e
          Case 101

        End Select
      End If
      '店選択初期化
      .mblnChk_Cancel = False
    End With

  End Sub
  Public Sub gFrmプリント範囲_Rbn1Chg(ByVal e As Integer)

    Select Case e
      Case 1


      Case 2


      Case 3


      Case 4


      Case 5

    End Select

  End Sub
  Public Sub gFrmプリント範囲_Rbn2Chg(ByVal e As Integer)

    Select Case e
      Case 1


      Case 2


      Case 3


      Case 4


      Case 5

    End Select

  End Sub
  Public Sub gFrmプリント範囲_Rbn3Chg(ByVal e As Integer)

    Select Case e
      Case 1


      Case 2


      Case 3


      Case 4


      Case 5

    End Select

  End Sub
  Public Sub gFrmプリント範囲_Chk1Chg(ByVal e As Integer)

    Select Case e
      Case 1


      Case 2


      Case 3


      Case 4


      Case 5

    End Select

  End Sub

  Public Sub gFrmプリント範囲_Chk2Chg(ByVal e As Integer)

    Select Case e
      Case 1


      Case 2


      Case 3


      Case 4


      Case 5

    End Select

  End Sub

  ''' <summary>
  ''' Handles focus entering a field of the print range form. A repeat of the last code is skipped,
  ''' and codes 102, 104 and 105 load the department, maker and season free-selection lists the
  ''' first time they receive focus. Because the last code is remembered, leaving a field and
  ''' entering it again without focusing another field does nothing.
  ''' </summary>
  Public Sub gFrmプリント範囲_Got(ByVal e As Integer)


    If mintBakGot_e = e Then
      Exit Sub
    End If

    mintBakGot_e = e

    With gFrmプリント範囲

      Select Case e

        Case 102
          If mblnBumonFree_Get = False Then
            .Sub部門自由選択()
            mblnBumonFree_Get = True
          End If

        Case 104
          If mblnMakerFree_Get = False Then
            .Subメーカー自由選択()
            mblnMakerFree_Get = True
          End If

        Case 105
          If mblnkisetFree_Get = False Then
            .Sub季節自由選択()
            mblnkisetFree_Get = True
          End If

      End Select
    End With

  End Sub
  ''' <summary>
  ''' Reads the radio choices into gintRbn1_Type (1 customer, 2 product, 3 none, 0 when none is
  ''' checked) and gintRbn3_Type, then builds gdtbMain_Disp and opens the analysis view. With more
  ''' than one distinct customer or product, gFrm選択 lets the user pick a code and only that code's
  ''' rows are kept; if it returns without a choice, nothing is shown. With exactly one code, that
  ''' code is displayed with all rows, and type 0 does nothing.
  ''' </summary>
  Private Sub sub表示実行()
    Dim lngSELECTCD As Long = 0


    With gFrmプリント範囲

      'RadioBox Type判定
      gintRbn1_Type = 0
      ' Only the first checked option of each group counts, and radio group 2 is not read here.
      If .rbn1_1.Checked = True Then
        gintRbn1_Type = 1
      ElseIf .rbn1_2.Checked = True Then
        gintRbn1_Type = 2
      ElseIf .rbn1_3.Checked = True Then
        gintRbn1_Type = 3
      End If

      gintRbn3_Type = 0 '初期化
      '集計単位
      If .rbn3_1.Checked = True Then
        gintRbn3_Type = 1
      ElseIf .rbn3_2.Checked = True Then
        gintRbn3_Type = 2
      End If

    End With

    Select Case gintRbn1_Type
      Case 1  '顧客
        '顧客データチェック
        If gdtbMain_Kyaku.Rows.Count > 1 Then
          With gFrm選択
            .gintType = 1
            ' gFrm選択 receives the choice type, the radio caption as its title and the distinct
            ' table; gblnReturn True means a code was chosen, and glngOutCD holds it.
            .gstrTitle = gFrmプリント範囲.rbn1_1.Text
            .gdtbTable = gdtbMain_Kyaku
            .ShowDialog()
            If .gblnReturn = True Then
              lngSELECTCD = .glngOutCD
              '一覧表データ作成
              Call subgdtbMain_To_dtbMain_Disp(1, lngSELECTCD)
              'コンセントごとのデータ作成と表示
              glngSELECTCD = lngSELECTCD
              ' glngSELECTCD is set before sub分析表示実行, which reads it for the selection labels.
              Call sub分析表示実行()
            End If
          End With
        Else
          ' gdtbMain_Kyaku holds one row per distinct customer in gdtbMain, and this method is
          ' reached only when gdtbMain has rows, so Rows(0) exists here.
          glngSELECTCD = CLng(gdtbMain_Kyaku.Rows(0)("CD"))
          Call subgdtbMain_To_dtbMain_Disp(3, 0)
          Call sub分析表示実行()
        End If

      Case 2 '商品
        '商品データチェック
        If gdtbMain_Syohn.Rows.Count > 1 Then
          With gFrm選択
            .gintType = 2
            .gstrTitle = gFrmプリント範囲.rbn1_2.Text
            .gdtbTable = gdtbMain_Syohn
            .ShowDialog()
            If .gblnReturn = True Then
              lngSELECTCD = .glngOutCD
              '一覧表データ作成
              Call subgdtbMain_To_dtbMain_Disp(2, lngSELECTCD)
              'コンセントごとのデータ作成と表示
              glngSELECTCD = lngSELECTCD
              Call sub分析表示実行()
            End If
          End With
        Else
          ' The same holds for products: gdtbMain_Syohn has at least one row whenever gdtbMain
          ' does.
          glngSELECTCD = CLng(gdtbMain_Syohn.Rows(0)("CD"))
          Call subgdtbMain_To_dtbMain_Disp(3, 0)
          Call sub分析表示実行()
        End If
      Case 3 '選択なし
        Call subgdtbMain_To_dtbMain_Disp(3, 0)
        Call sub分析表示実行()
    End Select

  End Sub

  ''' <summary>
  ''' Copies the current criteria from the print range form to gFrm抽出表示 and opens it modally.
  ''' Captions drop every colon and asterisk, so 店舗コード*: becomes 店舗コード. Criteria whose item flag is
  ''' 0 are hidden entirely, and those with a single entry box (ToTxtFlag 0) hide the To side.
  ''' Nothing hidden here is made visible again later; only the selection labels are reset on each
  ''' call.
  ''' </summary>
  Private Sub sub分析表示実行()

    With gFrm抽出表示
      '店舗
      If gintIni処理店舗 <> 99999 Then
        .lblTenpokara.Visible = False
        .txtTenpo_T.Visible = False
        .lblTENPO_T.Visible = False

      End If
      ' The store To parts were hidden above when a single store is fixed, but their text is still
      ' copied.
      .lblTENPO.Text = Replace(Replace(gFrmプリント範囲.lbl店舗.Text, ":", ""), "*", "")
      .txtTenpo_F.Text = gFrmプリント範囲.txt店舗From.Text
      .txtTenpo_T.Text = gFrmプリント範囲.txt店舗To.Text
      .lblTENPO_F.Text = gFrmプリント範囲.lbl店舗NmFrom.Text
      .lblTENPO_T.Text = gFrmプリント範囲.lbl店舗NmTo.Text

      '日付
      .lblDATE.Text = Replace(Replace(gFrmプリント範囲.lbl日付.Text, ":", ""), "*", "")
      .txtDATE_F.Text = gFrmプリント範囲.txt日付From.Text
      .txtDATE_T.Text = gFrmプリント範囲.txt日付To.Text
      '部門
      .lblBUMON.Text = Replace(Replace(gFrmプリント範囲.lbl部門.Text, ":", ""), "*", "")
      .txtBUMON_F.Text = gFrmプリント範囲.txt部門From.Text
      .txtBUMON_T.Text = gFrmプリント範囲.txt部門To.Text

      .lblBUMON_F.Text = gFrmプリント範囲.lbl部門NmFrom.Text
      .lblBUMON_T.Text = gFrmプリント範囲.lbl部門NmTo.Text

      '仕入先
      .lblSIIRE.Text = Replace(Replace(gFrmプリント範囲.lbl仕入先.Text, ":", ""), "*", "")
      .txtSIIRE_F.Text = gFrmプリント範囲.txt仕入先From.Text
      .txtSIIRE_T.Text = gFrmプリント範囲.txt仕入先To.Text
      .lblSIIRE_F.Text = gFrmプリント範囲.lbl仕入先NmFrom.Text
      .lblSIIRE_T.Text = gFrmプリント範囲.lbl仕入先NmTo.Text

      'メーカー
      .lblMAKER.Text = Replace(Replace(gFrmプリント範囲.lblメーカー.Text, ":", ""), "*", "")
      .txtMAKER_F.Text = gFrmプリント範囲.txtメーカーFrom.Text
      .txtMAKER_T.Text = gFrmプリント範囲.txtメーカーTo.Text
      .lblMAKER_F.Text = gFrmプリント範囲.lblメーカーNmFrom.Text
      .lblMAKER_T.Text = gFrmプリント範囲.lblメーカーNmTo.Text

      'JAN
      .lblJAN.Text = Replace(Replace(gFrmプリント範囲.lbl商品.Text, ":", ""), "*", "")
      .txtJAN_F.Text = gFrmプリント範囲.txt商品From.Text
      .txtJAN_T.Text = gFrmプリント範囲.txt商品To.Text
      .lblJAN_F.Text = gFrmプリント範囲.lbl商品NmFrom.Text
      .lblJAN_T.Text = gFrmプリント範囲.lbl商品NmTo.Text

      'KYAKU
      .lblKYAKU.Text = Replace(Replace(gFrmプリント範囲.lbl得意先.Text, ":", ""), "*", "")
      .txtKYAKU_F.Text = gFrmプリント範囲.txt得意先From.Text
      .txtKYAKU_T.Text = gFrmプリント範囲.txt得意先To.Text
      .lblKYAKU_F.Text = gFrmプリント範囲.lbl得意先NmFrom.Text
      .lblKYAKU_T.Text = gFrmプリント範囲.lbl得意先NmTo.Text

      ' The date uses item slot 3, and only its flag decides visibility; the To box stays visible
      ' whatever ToTxtFlag holds.
      If gudt項目Data(3).mintFlag = 0 Then
        .lblDATE.Visible = False
        .txtDATE_F.Visible = False
        .lblDATEkara.Visible = False
        .txtDATE_T.Visible = False
      End If
      If gudt項目Data(6).mintFlag = 0 Then
        'なしなら
        .lblBUMON.Visible = False
        .txtBUMON_F.Visible = False
        .lblBUMON_F.Visible = False
        .lblBUMONkara.Visible = False
        .txtBUMON_T.Visible = False
        .lblBUMON_T.Visible = False
      ElseIf gudt項目Data(6).mintToTxtFlag = 0 Then
        .lblBUMONkara.Visible = False
        .txtBUMON_T.Visible = False
        .lblBUMON_T.Visible = False

      End If
      If gudt項目Data(7).mintFlag = 0 Then
        'なしなら
        .lblSIIRE.Visible = False
        .txtSIIRE_F.Visible = False
        .lblSIIRE_F.Visible = False
        .lblSIIREkara.Visible = False
        .txtSIIRE_T.Visible = False
        .lblSIIRE_T.Visible = False

      ElseIf gudt項目Data(7).mintToTxtFlag = 0 Then
        .lblSIIREkara.Visible = False
        .txtSIIRE_T.Visible = False
        .lblSIIRE_T.Visible = False
      End If
      If gudt項目Data(8).mintFlag = 0 Then
        'なしなら
        .lblMAKER.Visible = False
        .txtMAKER_F.Visible = False
        .lblMAKER_F.Visible = False
        .lblMAKERkara.Visible = False
        .txtMAKER_T.Visible = False
        .lblMAKER_T.Visible = False


      ElseIf gudt項目Data(8).mintToTxtFlag = 0 Then
        .lblMAKERkara.Visible = False
        .txtMAKER_T.Visible = False
        .lblMAKER_T.Visible = False
      End If
      If gudt項目Data(9).mintFlag = 0 Then
        'なしなら
        .lblJAN.Visible = False
        .txtJAN_F.Visible = False
        .lblJAN_F.Visible = False
        .lblJANkara.Visible = False
        .txtJAN_T.Visible = False
        .lblJAN_T.Visible = False

      ElseIf gudt項目Data(9).mintToTxtFlag = 0 Then
        .lblJANkara.Visible = False
        .txtJAN_T.Visible = False
        .lblJAN_T.Visible = False
      End If
      If gudt項目Data(10).mintFlag = 0 Then
        'なしなら
        .lblKYAKU.Visible = False
        .txtKYAKU_F.Visible = False
        .lblKYAKU_F.Visible = False
        .lblKYAKUkara.Visible = False
        .txtKYAKU_T.Visible = False
        .lblKYAKU_T.Visible = False
      ElseIf gudt項目Data(10).mintToTxtFlag = 0 Then
        .lblKYAKUkara.Visible = False
        .txtKYAKU_T.Visible = False
        .lblKYAKU_T.Visible = False

      End If

      ' The selection labels are hidden first on every call, so a no-selection run does not keep
      ' the code and name from an earlier customer or product run.
      .lblSelect.Visible = False
      .lblSELECTCD.Visible = False
      .lblSELECTNM.Visible = False

      Select Case gintRbn1_Type
        Case 1  '顧客
          .lblSelect.Text = gFrmプリント範囲.rbn1_1.Text
          .lblSELECTCD.Text = Format(glngSELECTCD, "#0")
          .lblSELECTNM.Text = Fnc顧客名称取得(glngSELECTCD)

          .lblSelect.Visible = True
          .lblSELECTCD.Visible = True
          .lblSELECTNM.Visible = True

        Case 2  '商品
          .lblSelect.Text = gFrmプリント範囲.rbn1_2.Text
          .lblSELECTCD.Text = Format(glngSELECTCD, "#0")
          ' The product name is looked up with store 0, which is cached separately from the
          ' per-store entries made while the rows were loaded.
          .lblSELECTNM.Text = Fnc商品名称取得(0, glngSELECTCD)
          .lblSelect.Visible = True
          .lblSELECTCD.Visible = True
          .lblSELECTNM.Visible = True

        Case 3  '選択なし

      End Select

      .ShowDialog()

    End With
  End Sub
  ''' <summary>
  ''' Fills gdtbMain_Disp from gdtbMain: type 1 keeps the rows of customer lngCD, type 2 the rows of
  ''' product lngCD, and type 3 keeps all rows. The result is sorted, copied into a clone in that
  ''' order, and the clone replaces gdtbMain_Disp, so code still holding the earlier table object
  ''' sees an emptied table.
  ''' </summary>
  Private Sub subgdtbMain_To_dtbMain_Disp(ByVal intType As Integer, ByVal lngCD As Long)

    Dim I As Integer
    Dim intMax As Integer
    Dim strSort As String = ""
    Dim dV As DataView
    ' gintRbn3_Type 1 sorts by date first; any other value, including 0, sorts by store first. For
    ' store 2 at an earlier time and store 1 later on the same date, date-first lists store 2
    ' first, while store-first lists store 1 first.
    If gintRbn3_Type = 1 Then
      strSort = "SDATE , UTIME , REGNO , DENP , KUBN , GYO "
    Else
      strSort = "TENPO , SDATE , UTIME , REGNO , DENP , KUBN , GYO "
    End If

    ' Emptied first, so each call shows only the rows of the current choice.
    gdtbMain_Disp.Clear()
    intMax = gdtbMain.Rows.Count
    Dim drw As DataRow

    For I = 0 To intMax - 1

      drw = gdtbMain.Rows(I)

      Select Case intType
        Case 1
          If lngCD = CLng(drw("KYAKU")) Then
            Call subgdtbMain_Disp_Insert(intType, drw)
          End If
        Case 2
          If lngCD = CLng(drw("JAN")) Then
            Call subgdtbMain_Disp_Insert(intType, drw)
          End If
        Case 3
          Call subgdtbMain_Disp_Insert(intType, drw)
      End Select

    Next
    Dim drv As DataRowView
    dV = gdtbMain_Disp.DefaultView
    ' Clone copies only the schema and the primary key, and ImportRow adds the rows in the view's
    ' sorted order, which turns the sort into the physical row order.
    Dim DT As DataTable = gdtbMain_Disp.Clone
    dV.Sort = strSort

    For Each drv In dV

      DT.ImportRow(drv.Row)

    Next

    gdtbMain_Disp.Clear()
    gdtbMain_Disp = DT

  End Sub

  ''' <summary>
  ''' Copies one gdtbMain row into gdtbMain_Disp column by column. MAKER is not copied because
  ''' gdtbMain_Disp has no such column, while MAKERNM and HINCOSI are copied. Rows keep their
  ''' six-part key, which is unique in the source, so Add does not meet a duplicate.
  ''' </summary>
  Private Sub subgdtbMain_Disp_Insert(ByVal intType As Integer, ByVal dROW As DataRow)

    Dim drw_CI As DataRow

    drw_CI = gdtbMain_Disp.NewRow

    drw_CI("SDATE") = dROW("SDATE")
    drw_CI("TENPO") = dROW("TENPO")
    drw_CI("REGNO") = dROW("REGNO")
    drw_CI("DENP") = dROW("DENP")
    drw_CI("KUBN") = dROW("KUBN")
    drw_CI("GYO") = dROW("GYO")
    drw_CI("UTIME") = dROW("UTIME")
    drw_CI("BUMON") = dROW("BUMON")
    drw_CI("JAN") = dROW("JAN")
    drw_CI("KYAKU") = dROW("KYAKU")
    drw_CI("KOSU") = dROW("KOSU")
    drw_CI("UKIN") = dROW("UKIN")
    drw_CI("URKEI") = dROW("URKEI")
    drw_CI("NEBK") = dROW("NEBK")
    drw_CI("TENPONM") = dROW("TENPONM")
    drw_CI("BUMONNM") = dROW("BUMONNM")
    drw_CI("KUBNNM") = dROW("KUBNNM")
    drw_CI("KYAKUNM") = dROW("KYAKUNM")
    drw_CI("JANNM") = dROW("JANNM")
    '選択によるメーカー、品番項目追加
    drw_CI("MAKERNM") = dROW("MAKERNM")
    drw_CI("HINCOSI") = dROW("HINCOSI")

    gdtbMain_Disp.Rows.Add(drw_CI)

  End Sub

  ''' <summary>
  ''' Only Type 0 is handled: every row of gFrmモニター明細.gdtbOutTableM is passed to subRowData_Syori,
  ''' and any other type does nothing.
  ''' </summary>
  Private Sub subdtbData_To_dtbMain_Syori(ByVal Type As Integer)
    Dim I As Integer
    Dim intMax As Integer

    With gFrmモニター明細
      Select Case Type
        Case 0
          intMax = .gdtbOutTableM.Rows.Count - 1

          For I = 0 To intMax
            Call subRowData_Syori(0, .gdtbOutTableM.Rows(I))
          Next
      End Select

    End With
  End Sub

  ''' <summary>
  ''' Moves one fetched row into gItemData and adds it to gdtbMain unless a row with the same
  ''' six-part key already exists; in that case the first copy is kept and this one is dropped. The
  ''' product and customer codes are added to their distinct lists in the same way, so each list
  ''' ends up with one row per code.
  ''' </summary>
  Private Sub subRowData_Syori(ByVal intTYpe As Integer, ByVal dROW As DataRow)

    Dim Key_M(5) As Object
    Dim Key_Syohn(0) As Object
    Dim Key_Kyaku(0) As Object

    Dim drw As DataRow

    With gItemData

      .intSDATE = dROW("S_DATE")
      .intTENPO = CInt(dROW("TENPO"))
      .intREGNO = CInt(dROW("REGNO"))
      .intDENP = CInt(dROW("DENP"))
      .intKUBN = dROW("KUBN")
      .intGYO = CInt(dROW("GYO"))
      .intUTIME = CInt(dROW("UTIME"))
      .intBUMON = CInt(dROW("BUMON"))
      .lngJAN = dROW("JAN")
      .lngKYAKU = dROW("KYAKU")
      .intKOSU = CInt(dROW("KOSU"))


      ' MAKER is read from the fetched row only when gintSENMON is 1, the same condition under
      ' which Fncデータ取得実行 requests the maker field.
      If gintSENMON = 1 Then
        .intMaker = CInt(dROW("MAKER"))
      End If

      ' TAXKUBN 1 takes the amounts from URKINS, URKEIS and NEBKS, any other value from URKIN,
      ' URKEI and NEBK; both sets land in the same UKIN, URKEI and NEBK columns of gdtbMain.
      If CInt(dROW("TAXKUBN")) = 1 Then
        .intUKIN = CInt(dROW("URKINS"))
        .intURKEI = CInt(dROW("URKEIS"))
        .intNEBK = CInt(dROW("NEBKS"))
      Else
        .intUKIN = CInt(dROW("URKIN"))
        .intURKEI = CInt(dROW("URKEI"))
        .intNEBK = CInt(dROW("NEBK"))

      End If



      ' The key order must match the primary key built in subMainDataTable_Set: SDATE, TENPO,
      ' REGNO, DENP, KUBN, GYO.
      Key_M(0) = .intSDATE
      Key_M(1) = .intTENPO
      Key_M(2) = .intREGNO
      Key_M(3) = .intDENP
      Key_M(4) = .intKUBN
      Key_M(5) = .intGYO

      ' Rows.Find depends on the primary key set in subMainDataTable_Set; without one the
      ' DataTable throws.
      drw = gdtbMain.Rows.Find(Key_M)
      If drw Is Nothing = True Then
        '無ければ追加
        subMain_Insert()
      End If

      Key_Syohn(0) = .lngJAN
      drw = gdtbMain_Syohn.Rows.Find(Key_Syohn)
      If drw Is Nothing = True Then
        '無ければ追加
        subMain_Syohn_Insert()
      End If

      Key_Kyaku(0) = .lngKYAKU
      drw = gdtbMain_Kyaku.Rows.Find(Key_Kyaku)
      If drw Is Nothing = True Then
        '無ければ追加
        subMain_Kyaku_Insert()
      End If

    End With

  End Sub
  ''' <summary>
  ''' Builds a gdtbMain row from gItemData and resolves the store, department, kind, customer and
  ''' product names along the way; the product name is looked up per store, keyed by the row's store
  ''' and code.
  ''' </summary>
  Private Sub subMain_Insert()
    Dim drw_RE As DataRow
    drw_RE = gdtbMain.NewRow

    With gItemData

      drw_RE("SDATE") = .intSDATE
      drw_RE("TENPO") = .intTENPO
      drw_RE("REGNO") = .intREGNO
      drw_RE("DENP") = .intDENP
      drw_RE("KUBN") = .intKUBN
      drw_RE("GYO") = .intGYO
      drw_RE("UTIME") = .intUTIME
      drw_RE("BUMON") = .intBUMON
      drw_RE("JAN") = .lngJAN
      drw_RE("KYAKU") = .lngKYAKU
      drw_RE("KOSU") = .intKOSU
      drw_RE("UKIN") = .intUKIN
      drw_RE("URKEI") = .intURKEI
      drw_RE("NEBK") = .intNEBK
      drw_RE("TENPONM") = gFnc店舗名称取得(.intTENPO)
      drw_RE("BUMONNM") = gFnc部門名称取得(.intBUMON)
      drw_RE("KUBNNM") = Fnc区分名称取得(.intKUBN)
      drw_RE("KYAKUNM") = Fnc顧客名称取得(.lngKYAKU)
      drw_RE("JANNM") = Fnc商品名称取得(.intTENPO, .lngJAN)

      ' When gintSENMON is not 1, the MAKER, MAKERNM and HINCOSI columns keep their defaults of 0
      ' and empty text.
      If gintSENMON = 1 Then
        drw_RE("MAKER") = .intMaker
        drw_RE("MAKERNM") = gFncメーカー名称取得(.intMaker)
        drw_RE("HINCOSI") = FncHINCOSI_GET(.intTENPO, .lngJAN)
      End If

      gdtbMain.Rows.Add(drw_RE)

    End With
  End Sub

  Private Sub subMain_Syohn_Insert()
    Dim drw_RE As DataRow

    drw_RE = gdtbMain_Syohn.NewRow
    With gItemData
      drw_RE("CD") = .lngJAN
      drw_RE("NM") = Fnc商品名称取得(.intTENPO, .lngJAN)
    End With
    gdtbMain_Syohn.Rows.Add(drw_RE)

  End Sub
  Private Sub subMain_Kyaku_Insert()
    Dim drw_RE As DataRow

    drw_RE = gdtbMain_Kyaku.NewRow
    With gItemData
      drw_RE("CD") = .lngKYAKU
      drw_RE("NM") = Fnc顧客名称取得(.lngKYAKU)
    End With
    gdtbMain_Kyaku.Rows.Add(drw_RE)

  End Sub
  ''' <summary>
  ''' Returns the kind caption: 1 gives 売上, 2 gives 返品, and any other value gives an empty string.
  ''' </summary>
  Public Function Fnc区分名称取得(ByVal intKUBN As Integer) As String

    Dim strNM As String = ""
    Select Case intKUBN
      Case 1
        strNM = "売上"
      Case 2
        strNM = "返品"
    End Select

    Return strNM

  End Function


  ''' <summary>
  ''' Returns a product name through the gdtbSyohn_Sub cache, keyed by store and product code. On a
  ''' miss it queries gobjSyohn and caches the result. When fnc商品_get fails, the cached row keeps
  ''' the empty default name, so that pair returns empty text later without another query. For
  ''' example, the first call for store 3 and code 45 queries once, and every later call for the
  ''' same pair reads the cached row.
  ''' </summary>
  Public Function Fnc商品名称取得(ByVal intTENPO As Integer, ByVal lngJAN As Long) As String
    'プールをリスト化

    Dim strNM As String = ""
    Dim Key_M(1) As Object
    Dim drw As DataRow
    Key_M(0) = intTENPO
    Key_M(1) = lngJAN

    drw = gdtbSyohn_Sub.Rows.Find(Key_M)
    If drw Is Nothing = True Then
      '無ければ追加
      drw = gdtbSyohn_Sub.NewRow
      drw("TENPO") = intTENPO
      drw("JAN") = lngJAN
      With gobjSyohn
        Call .sub商品_Clear_All()
        .mudtSYOHN(0).mintKAISYA = gintIni会社
        .mudtSYOHN(0).mintTENPO = intTENPO
        .mudtSYOHN(0).mlngCD = lngJAN
        If .fnc商品_get() = True Then
          strNM = .mudtSYOHN(0).mstrNM
          drw("NM") = .mudtSYOHN(0).mstrNM

        End If
      End With
      gdtbSyohn_Sub.Rows.Add(drw)
    Else
      strNM = CStr(drw("NM"))
    End If

    Return strNM

  End Function

  ''' <summary>
  ''' Uses the same caching as Fnc商品名称取得, keyed by customer code alone and resolved through
  ''' gobjKmf.fncKmf_Check; a failed check caches an empty name.
  ''' </summary>
  Public Function Fnc顧客名称取得(ByVal lngKYAKU As Long) As String
    'プールをリスト化

    Dim strNM As String = ""
    Dim Key_M(0) As Object
    Dim drw As DataRow

    Key_M(0) = lngKYAKU

    ' Find uses the single KYAKU key set in subKyakuDataTable_Set.
    drw = gdtbKyaku_Sub.Rows.Find(Key_M)
    If drw Is Nothing = True Then
      '無ければ追加
      drw = gdtbKyaku_Sub.NewRow
      drw("KYAKU") = lngKYAKU

      With gobjKmf
        '取引先名称
        .mintKaisya = gintIni会社
        .mlngCd = lngKYAKU
        If .fncKmf_Check() = True Then
          strNM = .mstrKmf_Name
          drw("NM") = .mstrKmf_Name
        End If
      End With
      gdtbKyaku_Sub.Rows.Add(drw)
    Else
      strNM = CStr(drw("NM"))
    End If

    Return strNM

  End Function

  ''' <summary>
  ''' Defines the gdtbMain schema: a six-column primary key (SDATE, TENPO, REGNO, DENP, KUBN, GYO),
  ''' which subRowData_Syori uses to drop duplicates, plus amount, name, maker and HINCOSI columns.
  ''' Every column gets a default of 0 or empty text, so rows that never set MAKER, MAKERNM or
  ''' HINCOSI still hold usable values.
  ''' </summary>
  Private Sub subMainDataTable_Set()

    gdtbMain.Clear()
    Dim keys(5) As DataColumn
    keys(0) = gdtbMain.Columns.Add("SDATE", GetType(Integer))
    gdtbMain.Columns("SDATE").DefaultValue = 0
    keys(1) = gdtbMain.Columns.Add("TENPO", GetType(Integer))
    gdtbMain.Columns("TENPO").DefaultValue = 0
    keys(2) = gdtbMain.Columns.Add("REGNO", GetType(Integer))
    gdtbMain.Columns("REGNO").DefaultValue = 0
    keys(3) = gdtbMain.Columns.Add("DENP", GetType(Integer))
    gdtbMain.Columns("DENP").DefaultValue = 0

    keys(4) = gdtbMain.Columns.Add("KUBN", GetType(Integer))
    gdtbMain.Columns("KUBN").DefaultValue = 0
    keys(5) = gdtbMain.Columns.Add("GYO", GetType(Integer))
    gdtbMain.Columns("GYO").DefaultValue = 0

    gdtbMain.PrimaryKey = keys

    gdtbMain.Columns.Add("UTIME", GetType(Integer))
    gdtbMain.Columns("UTIME").DefaultValue = 0
    gdtbMain.Columns.Add("BUMON", GetType(Integer))
    gdtbMain.Columns("BUMON").DefaultValue = 0
    gdtbMain.Columns.Add("JAN", GetType(Long))
    gdtbMain.Columns("JAN").DefaultValue = 0
    gdtbMain.Columns.Add("KYAKU", GetType(Long))
    gdtbMain.Columns("KYAKU").DefaultValue = 0
    gdtbMain.Columns.Add("KOSU", GetType(Integer))
    gdtbMain.Columns("KOSU").DefaultValue = 0
    gdtbMain.Columns.Add("UKIN", GetType(Integer))
    gdtbMain.Columns("UKIN").DefaultValue = 0
    gdtbMain.Columns.Add("URKEI", GetType(Integer))
    gdtbMain.Columns("URKEI").DefaultValue = 0
    gdtbMain.Columns.Add("NEBK", GetType(Integer))
    gdtbMain.Columns("NEBK").DefaultValue = 0
    gdtbMain.Columns.Add("TENPONM", GetType(String))
    gdtbMain.Columns("TENPONM").DefaultValue = ""
    gdtbMain.Columns.Add("BUMONNM", GetType(String))
    gdtbMain.Columns("BUMONNM").DefaultValue = ""
    gdtbMain.Columns.Add("JANNM", GetType(String))
    gdtbMain.Columns("JANNM").DefaultValue = ""
    gdtbMain.Columns.Add("KUBNNM", GetType(String))
    gdtbMain.Columns("KUBNNM").DefaultValue = ""
    gdtbMain.Columns.Add("KYAKUNM", GetType(String))
    gdtbMain.Columns("KYAKUNM").DefaultValue = ""
    gdtbMain.Columns.Add("MAKER", GetType(Integer))
    gdtbMain.Columns("MAKER").DefaultValue = 0
    gdtbMain.Columns.Add("MAKERNM", GetType(String))
    gdtbMain.Columns("MAKERNM").DefaultValue = ""
    gdtbMain.Columns.Add("HINCOSI", GetType(String))
    gdtbMain.Columns("HINCOSI").DefaultValue = ""

  End Sub

  ''' <summary>
  ''' Distinct product list keyed by CD; it feeds the product picker in sub表示実行.
  ''' </summary>
  Private Sub subMain_SyohnDataTable_Set()

    gdtbMain_Syohn.Clear()
    Dim keys(0) As DataColumn
    keys(0) = gdtbMain_Syohn.Columns.Add("CD", GetType(Long))
    gdtbMain_Syohn.Columns("CD").DefaultValue = 0
    gdtbMain_Syohn.PrimaryKey = keys
    gdtbMain_Syohn.Columns.Add("NM", GetType(String))
    gdtbMain_Syohn.Columns("NM").DefaultValue = ""

  End Sub

  ''' <summary>
  ''' Distinct customer list keyed by CD; it feeds the customer picker in sub表示実行.
  ''' </summary>
  Private Sub subMain_kyakuDataTable_Set()

    gdtbMain_Kyaku.Clear()
    Dim keys(0) As DataColumn
    keys(0) = gdtbMain_Kyaku.Columns.Add("CD", GetType(Long))
    gdtbMain_Kyaku.Columns("CD").DefaultValue = 0
    gdtbMain_Kyaku.PrimaryKey = keys
    gdtbMain_Kyaku.Columns.Add("NM", GetType(String))
    gdtbMain_Kyaku.Columns("NM").DefaultValue = ""

  End Sub

  ''' <summary>
  ''' Same columns and key as gdtbMain except that MAKER is absent, which is why
  ''' subgdtbMain_Disp_Insert does not copy it.
  ''' </summary>
  Private Sub subMain_DispDataTable_Set()

    gdtbMain_Disp.Clear()

    Dim keys(5) As DataColumn
    keys(0) = gdtbMain_Disp.Columns.Add("SDATE", GetType(Integer))
    gdtbMain_Disp.Columns("SDATE").DefaultValue = 0
    keys(1) = gdtbMain_Disp.Columns.Add("TENPO", GetType(Integer))
    gdtbMain_Disp.Columns("TENPO").DefaultValue = 0
    keys(2) = gdtbMain_Disp.Columns.Add("REGNO", GetType(Integer))
    gdtbMain_Disp.Columns("REGNO").DefaultValue = 0
    keys(3) = gdtbMain_Disp.Columns.Add("DENP", GetType(Integer))
    gdtbMain_Disp.Columns("DENP").DefaultValue = 0
    keys(4) = gdtbMain_Disp.Columns.Add("KUBN", GetType(Integer))
    gdtbMain_Disp.Columns("KUBN").DefaultValue = 0
    keys(5) = gdtbMain_Disp.Columns.Add("GYO", GetType(Integer))
    gdtbMain_Disp.Columns("GYO").DefaultValue = 0
    gdtbMain_Disp.PrimaryKey = keys
    gdtbMain_Disp.Columns.Add("UTIME", GetType(Integer))
    gdtbMain_Disp.Columns("UTIME").DefaultValue = 0
    gdtbMain_Disp.Columns.Add("BUMON", GetType(Integer))
    gdtbMain_Disp.Columns("BUMON").DefaultValue = 0
    gdtbMain_Disp.Columns.Add("JAN", GetType(Long))
    gdtbMain_Disp.Columns("JAN").DefaultValue = 0

    gdtbMain_Disp.Columns.Add("KYAKU", GetType(Long))
    gdtbMain_Disp.Columns("KYAKU").DefaultValue = 0
    gdtbMain_Disp.Columns.Add("KOSU", GetType(Integer))
    gdtbMain_Disp.Columns("KOSU").DefaultValue = 0
    gdtbMain_Disp.Columns.Add("UKIN", GetType(Integer))
    gdtbMain_Disp.Columns("UKIN").DefaultValue = 0
    gdtbMain_Disp.Columns.Add("URKEI", GetType(Integer))
    gdtbMain_Disp.Columns("URKEI").DefaultValue = 0
    gdtbMain_Disp.Columns.Add("NEBK", GetType(Integer))
    gdtbMain_Disp.Columns("NEBK").DefaultValue = 0
    gdtbMain_Disp.Columns.Add("TENPONM", GetType(String))
    gdtbMain_Disp.Columns("TENPONM").DefaultValue = ""
    gdtbMain_Disp.Columns.Add("BUMONNM", GetType(String))
    gdtbMain_Disp.Columns("BUMONNM").DefaultValue = ""
    gdtbMain_Disp.Columns.Add("JANNM", GetType(String))
    gdtbMain_Disp.Columns("JANNM").DefaultValue = ""
    gdtbMain_Disp.Columns.Add("KUBNNM", GetType(String))
    gdtbMain_Disp.Columns("KUBNNM").DefaultValue = ""
    gdtbMain_Disp.Columns.Add("KYAKUNM", GetType(String))
    gdtbMain_Disp.Columns("KYAKUNM").DefaultValue = ""
    '選択によるメーカー、品番項目追加
    gdtbMain_Disp.Columns.Add("MAKERNM", GetType(String))
    gdtbMain_Disp.Columns("MAKERNM").DefaultValue = ""
    gdtbMain_Disp.Columns.Add("HINCOSI", GetType(String))
    gdtbMain_Disp.Columns("HINCOSI").DefaultValue = ""

  End Sub

  ''' <summary>
  ''' Cache behind Fnc顧客名称取得, with one row per customer code.
  ''' </summary>
  Private Sub subKyakuDataTable_Set()

    gdtbKyaku_Sub.Clear()
    Dim keys(0) As DataColumn
    keys(0) = gdtbKyaku_Sub.Columns.Add("KYAKU", GetType(Long))
    gdtbKyaku_Sub.Columns("KYAKU").DefaultValue = 0
    gdtbKyaku_Sub.PrimaryKey = keys
    gdtbKyaku_Sub.Columns.Add("NM", GetType(String))
    gdtbKyaku_Sub.Columns("NM").DefaultValue = ""

  End Sub


  ''' <summary>
  ''' Cache behind Fnc商品名称取得, keyed by store and product code together, so the same product code can
  ''' have a different name per store.
  ''' </summary>
  Private Sub subSyohnDataTable_Set()

    gdtbSyohn_Sub.Clear()
    Dim keys(1) As DataColumn
    keys(0) = gdtbSyohn_Sub.Columns.Add("TENPO", GetType(Integer))
    gdtbSyohn_Sub.Columns("TENPO").DefaultValue = 0
    keys(1) = gdtbSyohn_Sub.Columns.Add("JAN", GetType(Long))
    gdtbSyohn_Sub.Columns("JAN").DefaultValue = 0
    gdtbSyohn_Sub.PrimaryKey = keys

    gdtbSyohn_Sub.Columns.Add("NM", GetType(String))
    gdtbSyohn_Sub.Columns("NM").DefaultValue = ""

  End Sub

  ''' <summary>
  ''' Handles function keys pressed on the print range form, after resetting the progress bar to a
  ''' maximum of 20 at position 0 and clearing the message line. Code 17 opens the settings form
  ''' modally and redraws the bar. Code 1 copies the staff number back and closes both forms. Code 9
  ''' redisplays the last fetched data after confirmation, and code 12 checks the conditions,
  ''' fetches, and, when at least one row arrived, enables F9 and displays the result.
  ''' </summary>
  Private Sub gFrmプリント範囲_Out(ByVal e As Integer)

    Dim result As DialogResult

    With gFrmプリント範囲
      .CntFP.mcntFPintPbar(0) = 20  'プロ－バー外枠最大値設定
      .CntFP.mcntFPintPbar(1) = 0   '位置設定


      .CntFP.cntsubFP_Disp(6)     '新設定

      .CntFP.mcntFPstrMsg = ""
      .CntFP.cntsubFP_Disp(5)


      Select Case e
        Case 17
          '設定画面起動
          Dim oFrm設定 As FrmMT5051_設定
          oFrm設定 = New FrmMT5051_設定
          oFrm設定.ShowDialog()
          oFrm設定.Dispose()
          oFrm設定 = Nothing

          .CntFP.cntsubFP_Disp(1)

        Case 1
          glngIni担当者 = .glngIni担当者
          .Close()
          ' Closing the print range form ends its ShowDialog in FrmMT5051_Shown, and FormClosed
          ' then saves the staff number copied just above.
          Me.Close()
        Case 9 '再表示

          ' With no rows from an earlier run F9 does nothing, and Cancel on the confirmation also
          ' does nothing.
          If gdtbMain.Rows.Count > 0 Then

            result = MessageBox.Show(Me, "再表示は、前回実行のデータで対応します" & vbCrLf & vbCrLf & "抽出の項目を変更した場合は、実行にて処理をしてください。", "", MessageBoxButtons.OKCancel)

            If result = DialogResult.OK Then
              Call sub表示実行()
            End If
          End If
        Case 12  '実行押下
          ' Each step stops the chain when it fails: an error mark on the form, a cancelled fetch,
          ' or a fetch that returned no rows.
          If fnc実行条件チェック() = True Then
            If Fncデータ取得実行() = True Then
              If mdecRec_Cnt > 0 Then
                .Fkey(9) = True   '再表示ＯＮ
                .subFkey_Function()
                Call sub表示実行()
              End If
            End If
          End If

      End Select

    End With

    e = 0

  End Sub

  ''' <summary>
  ''' Returns False and shows message 17 in the function bar when the print range form reports an
  ''' input error through mblnERR_On; otherwise returns True.
  ''' </summary>
  Private Function fnc実行条件チェック() As Boolean
    Dim blnRtn As Boolean = True
    With gFrmプリント範囲
      If .mblnERR_On = True Then
        With gobjCommDB
          If .FncGET_MSG(17, 17) Then
            gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
          End If
        End With
        .CntFP.cntsubFP_Disp(5)
        blnRtn = False
        Return blnRtn
      End If

    End With

    Return blnRtn
  End Function


  ''' <summary>
  ''' Translates the print range inputs into the gFrmモニター明細.gPara基本 filters. A From of 0 with a To
  ''' at or above the field's maximum leaves the filter unset. A ToTxtFlag other than 1 turns the
  ''' single box into a range whose both ends equal From, and item flags 10 or 11 switch to the code
  ''' list from a free-selection form. For example, department From 12 with ToTxtFlag 0 filters 12
  ''' to 12, while From 0 with To 9999 sets no department filter.
  ''' </summary>
  Private Sub subモニター明細_共通項目作成()

    With gFrmモニター明細

      ' For the store, a gintIni処理店舗 of 99999 takes the range from the form; any other value pins
      ' the filter to that single store.
      If gudt項目Data(1).mintFlag <> 0 Then
        '店舗
        If gintIni処理店舗 = 99999 Then
          If gudt項目Data(1).mintFlag = 10 Or gudt項目Data(1).mintFlag = 11 Then

            '店舗範囲ですべて集計対象
            Call sub店舗_範囲_To_集計()

          Else
            ' Store From 0 with a To of 99999 or more switches the store filter off explicitly;
            ' the text boxes are expected to hold numbers for CLng.
            If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then
              .gPara基本(3).blnWhereFlag = False
            Else
              .gPara基本(3).blnWhereFlag = True
              .gPara基本(3).lngFrom = CLng(gFrmプリント範囲.txt店舗From.Text)
              .gPara基本(3).lngTo = CLng(gFrmプリント範囲.txt店舗To.Text)
            End If
          End If

        Else '１店舗指定なら
          ' For example, a gintIni処理店舗 of 5 sets the store filter to 5 through 5.
          .gPara基本(3).blnWhereFlag = True
          .gPara基本(3).lngFrom = gintIni処理店舗
          .gPara基本(3).lngTo = gintIni処理店舗

        End If
      End If

      '日付
      If gudt項目Data(3).mintFlag <> 0 Then
        ' The date filter is always on when item 3 is in use. Slashes are removed before CLng so
        ' the text becomes a plain number, and without a To box the From value is used for both
        ' ends.
        .gPara基本(1).blnWhereFlag = True
        If gudt項目Data(3).mintToTxtFlag = 1 Then
          .gPara基本(1).lngFrom = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
          .gPara基本(1).lngTo = CLng(Replace(gFrmプリント範囲.txt日付To.Text, "/", ""))
        Else
          .gPara基本(1).lngFrom = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
          .gPara基本(1).lngTo = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
        End If
      End If

      ' The large and small categories react only to flag 1; flags 10 and 11 have no effect for
      ' them.
      If gudt項目Data(4).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txt大分類From.Text) = 0 And CLng(gFrmプリント範囲.txt大分類To.Text) >= 9999 Then
        Else

          .gPara基本(4).blnWhereFlag = True
          If gudt項目Data(4).mintToTxtFlag = 1 Then
            .gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
            .gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類To.Text)
          Else
            .gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
            .gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類From.Text)
          End If
        End If
      End If

      If gudt項目Data(5).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txt分類From.Text) = 0 And CLng(gFrmプリント範囲.txt分類To.Text) >= 9999 Then
        Else
          .gPara基本(5).blnWhereFlag = True
          If gudt項目Data(5).mintToTxtFlag = 1 Then
            .gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
            .gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類To.Text)
          Else
            .gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
            .gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類From.Text)
          End If
        End If
      End If


      '部門
      If gudt項目Data(6).mintFlag <> 0 Then
        ' Flags 10 and 11 mean the departments come from the free-selection form, and the range
        ' boxes are then ignored.
        If gudt項目Data(6).mintFlag = 10 Or gudt項目Data(6).mintFlag = 11 Then
          'すべて対象
          Call sub部門_範囲_To_集計()
        Else
          If CLng(gFrmプリント範囲.txt部門From.Text) = 0 And CLng(gFrmプリント範囲.txt部門To.Text) >= 9999 Then
          Else
            .gPara基本(6).blnWhereFlag = True
            If gudt項目Data(6).mintToTxtFlag = 1 Then
              .gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
              .gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門To.Text)
            Else
              .gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
              .gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門From.Text)
            End If
          End If
        End If
      End If

      '仕入先
      If gudt項目Data(7).mintFlag <> 0 Then
        If gudt項目Data(7).mintFlag = 10 Or gudt項目Data(7).mintFlag = 11 Then
          'すべて対象
          Call sub仕入先_範囲_To_集計()
        Else
          If CLng(gFrmプリント範囲.txt仕入先From.Text) = 0 And CLng(gFrmプリント範囲.txt仕入先To.Text) >= 999999 Then
          Else
            .gPara基本(7).blnWhereFlag = True
            If gudt項目Data(7).mintToTxtFlag = 1 Then
              .gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
              .gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先To.Text)
            Else
              .gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
              .gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先From.Text)
            End If
          End If
        End If
      End If

      'メーカー
      If gudt項目Data(8).mintFlag <> 0 Then
        If gudt項目Data(8).mintFlag = 10 Or gudt項目Data(8).mintFlag = 11 Then
          'すべて対象
          Call subメーカー_範囲_To_集計()

        Else
          If CLng(gFrmプリント範囲.txtメーカーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtメーカーTo.Text) >= 999999999 Then
          Else
            .gPara基本(8).blnWhereFlag = True
            If gudt項目Data(8).mintToTxtFlag = 1 Then
              .gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
              .gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーTo.Text)
            Else
              .gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
              .gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
            End If
          End If
        End If
      End If


      If gudt項目Data(12).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txtクラスFrom.Text) = 0 And CLng(gFrmプリント範囲.txtクラスTo.Text) >= 9999 Then
        Else
          .gPara基本(9).blnWhereFlag = True
          If gudt項目Data(12).mintToTxtFlag = 1 Then
            .gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
            .gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスTo.Text)
          Else
            .gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
            .gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスFrom.Text)
          End If
        End If
      End If

      ' The product range counts as full only at 9999999999999 or more, which is the maximum of
      ' the 13-digit product field in the built-in definition.
      If gudt項目Data(9).mintFlag <> 0 Then
        If CLng(gFrmプリント範囲.txt商品From.Text) = 0 And CLng(gFrmプリント範囲.txt商品To.Text) >= 9999999999999 Then
        Else
          .gPara基本(10).blnWhereFlag = True
          If gudt項目Data(9).mintToTxtFlag = 1 Then
            .gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
            .gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品To.Text)
          Else
            .gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
            .gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品From.Text)
          End If
        End If
      End If

      If gudt項目Data(11).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txt担当者From.Text) = 0 And CLng(gFrmプリント範囲.txt担当者To.Text) >= 9999999999999 Then
        Else
          .gPara基本(11).blnWhereFlag = True
          If gudt項目Data(11).mintToTxtFlag = 1 Then
            .gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
            .gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者To.Text)
          Else
            .gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
            .gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者From.Text)
          End If
        End If

      End If

      If gudt項目Data(10).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txt得意先From.Text) = 0 And CLng(gFrmプリント範囲.txt得意先To.Text) >= 9999999999999 Then
        Else
          .gPara基本(12).blnWhereFlag = True
          If gudt項目Data(10).mintToTxtFlag = 1 Then
            .gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)
            .gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先To.Text)
          Else
            .gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)
            .gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先From.Text)
          End If
        End If

      End If

      If gudt項目Data(15).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txtレジFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレジTo.Text) >= 9999 Then
        Else
          .gPara基本(20).blnWhereFlag = True
          If gudt項目Data(15).mintToTxtFlag = 1 Then
            .gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)
            .gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレジTo.Text)
          Else
            .gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)
            .gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレジFrom.Text)
          End If
        End If

      End If

      If gudt項目Data(17).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txtカラーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtカラーTo.Text) >= 999 Then
        Else
          .gPara基本(27).blnWhereFlag = True
          If gudt項目Data(17).mintToTxtFlag = 1 Then
            .gPara基本(32).lngFrom = CLng(gFrmプリント範囲.txtカラーFrom.Text)
            .gPara基本(32).lngTo = CLng(gFrmプリント範囲.txtカラーTo.Text)
          Else
            .gPara基本(32).lngFrom = CLng(gFrmプリント範囲.txtカラーFrom.Text)
            .gPara基本(32).lngTo = CLng(gFrmプリント範囲.txtカラーFrom.Text)
          End If
        End If
      End If
      If gudt項目Data(18).mintFlag = 1 Then
        If CLng(gFrmプリント範囲.txtサイズFrom.Text) = 0 And CLng(gFrmプリント範囲.txtサイズTo.Text) >= 999 Then
        Else
          .gPara基本(28).blnWhereFlag = True
          If gudt項目Data(18).mintToTxtFlag = 1 Then
            .gPara基本(33).lngFrom = CLng(gFrmプリント範囲.txtサイズFrom.Text)
            .gPara基本(33).lngTo = CLng(gFrmプリント範囲.txtサイズTo.Text)
          Else
            .gPara基本(33).lngFrom = CLng(gFrmプリント範囲.txtサイズFrom.Text)
            .gPara基本(33).lngTo = CLng(gFrmプリント範囲.txtサイズFrom.Text)
          End If
        End If
      End If

      ' Season uses the same free-selection switch on flags 10 and 11 as departments.
      If gudt項目Data(19).mintFlag <> 0 Then
        '季節指定なら
        If gudt項目Data(19).mintFlag = 10 Or gudt項目Data(19).mintFlag = 11 Then
          'すべて対象
          Call sub季節_範囲_To_集計()
        Else
          If CLng(gFrmプリント範囲.txt季節From.Text) = 0 And CLng(gFrmプリント範囲.txt季節To.Text) >= 999 Then
          Else
            .gPara基本(29).blnWhereFlag = True
            If gudt項目Data(19).mintToTxtFlag = 1 Then
              .gPara基本(30).lngFrom = CLng(gFrmプリント範囲.txt季節From.Text)
              .gPara基本(30).lngTo = CLng(gFrmプリント範囲.txt季節To.Text)
            Else
              .gPara基本(30).lngFrom = CLng(gFrmプリント範囲.txt季節From.Text)
              .gPara基本(30).lngTo = CLng(gFrmプリント範囲.txt季節From.Text)
            End If
          End If
        End If
      End If


    End With

  End Sub
  ''' <summary>
  ''' Builds the store code list for a free selection. J starts at -1, the list is reset to empty,
  ''' and each selected store is appended while mintTENPO_Free_MAX tracks the count. For example, if
  ''' the second and fourth of five stores are selected, the list holds those two codes and the
  ''' count is 2. The store filter is switched on even when nothing is selected, which leaves an
  ''' empty list.
  ''' </summary>
  Private Sub sub店舗_範囲_To_集計()
    Dim I As Integer
    Dim intMAX As Integer = gFrmプリント範囲.gFrm店舗選択.mintTenpo_Max
    Dim J As Integer


    With gFrmモニター明細

      J = -1
      .gPara基本(3).blnWhereFlag = True  '店舗指定ON
      ' ReDim to -1 creates an empty array, so the list starts with no elements before the loop
      ' appends.
      ReDim .mudtTENPO_SET(-1)
      .mintTENPO_Free_MAX = 0
      .mblnTenpoFree = True
      '店舗情報クリア
      For I = 0 To intMAX - 1
        If gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(I).blnTSEL = True Then
          J = J + 1
          ' The count is J + 1 because J is the index of the last element added.
          .mintTENPO_Free_MAX = J + 1
          ReDim Preserve .mudtTENPO_SET(J)
          .mudtTENPO_SET(J) = gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(I).intCd
        End If
      Next
    End With

  End Sub

  ''' <summary>
  ''' Same pattern as the store list, reading the department selection from gFrm部門選択.
  ''' </summary>
  Private Sub sub部門_範囲_To_集計()
    Dim I As Integer
    Dim intMAX As Integer = gFrmプリント範囲.gFrm部門選択.mintBumon_Max
    Dim J As Integer


    With gFrmモニター明細

      J = -1
      .gPara基本(6).blnWhereFlag = True  '部門指定ON
      ReDim .mudtBUMON_SET(-1)
      .mintBUMON_Free_MAX = 0
      .mblnBumonFree = True
      For I = 0 To intMAX - 1
        If gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(I).blnBSEL = True Then
          J = J + 1
          .mintBUMON_Free_MAX = J + 1
          ReDim Preserve .mudtBUMON_SET(J)
          .mudtBUMON_SET(J) = gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(I).intCd
        End If
      Next
    End With

  End Sub

  ''' <summary>
  ''' Same pattern for suppliers, reading gFrm仕入選択.
  ''' </summary>
  Private Sub sub仕入先_範囲_To_集計()
    Dim I As Integer
    Dim intMAX As Integer = gFrmプリント範囲.gFrm仕入選択.mintSiire_Max
    Dim J As Integer

    With gFrmモニター明細
      J = -1
      .gPara基本(7).blnWhereFlag = True  '仕入先指定ON
      ReDim .mudtSIIRE_SET(-1)
      .mintSIIRE_Free_MAX = 0
      .mblnSiireFree = True
      '仕入先情報クリア
      For I = 0 To intMAX - 1
        If gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(I).blnSEL = True Then
          J = J + 1
          .mintSIIRE_Free_MAX = J + 1
          ReDim Preserve .mudtSIIRE_SET(J)
          .mudtSIIRE_SET(J) = gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(I).intCd
        End If
      Next
    End With

  End Sub

  ''' <summary>
  ''' Same pattern for makers, reading gFrmメーカー選択.
  ''' </summary>
  Private Sub subメーカー_範囲_To_集計()
    Dim I As Integer
    Dim intMAX As Integer = gFrmプリント範囲.gFrmメーカー選択.mintmaker_Max
    Dim J As Integer


    With gFrmモニター明細
      J = -1
      .gPara基本(8).blnWhereFlag = True  'メーカー指定ON
      ReDim .mudtMAKER_SET(-1)
      .mintMAKER_Free_MAX = 0
      .mblnMakerFree = True
      For I = 0 To intMAX - 1
        If gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(I).blnSEL = True Then
          J = J + 1
          .mintMAKER_Free_MAX = J + 1
          ReDim Preserve .mudtMAKER_SET(J)
          .mudtMAKER_SET(J) = gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(I).intCd
        End If
      Next
    End With

  End Sub

  ''' <summary>
  ''' Same pattern for seasons, reading gFrm季節選択 and switching on filter 29.
  ''' </summary>
  Private Sub sub季節_範囲_To_集計()
    Dim I As Integer
    Dim intMAX As Integer = gFrmプリント範囲.gFrm季節選択.mintKisetu_Max
    Dim J As Integer


    With gFrmモニター明細

      J = -1
      .gPara基本(29).blnWhereFlag = True  '季節指定ON
      ReDim .mudtKISETU_SET(-1)
      .mintKISETU_Free_MAX = 0
      .mblnKisetuFree = True
      For I = 0 To intMAX - 1
        If gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(I).blnSEL = True Then
          J = J + 1
          .mintKISETU_Free_MAX = J + 1
          ReDim Preserve .mudtKISETU_SET(J)
          .mudtKISETU_SET(J) = gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(I).intCd
        End If
      Next
    End With

  End Sub


  ''' <summary>
  ''' Runs one fetch. It clears gdtbMain and the distinct lists and, when the title item flag is 1,
  ''' opens gFrmモニター明細 with table 34, the filters from subモニター明細_共通項目作成 and the requested fields,
  ''' then folds the returned rows into gdtbMain. Each table is rebuilt in sorted order and the row
  ''' count goes to mdecRec_Cnt; an empty result shows message 15, turns F9 off and resets the
  ''' focus. The result is False only on cancel, so callers must still check mdecRec_Cnt.
  ''' </summary>
  Private Function Fncデータ取得実行() As Boolean
    Dim strSort As String = ""
    Dim dV As DataView
    Dim dVS As DataView
    Dim dVK As DataView
    Dim blnRtn As Boolean = True
    With gFrmプリント範囲
      ' The progress bar runs over three steps: 1 before the fetch dialog, 2 before sorting, 3 at
      ' the end, and back to 0 when no rows were found.
      .CntFP.mcntFPintPbar(0) = 3  'プロ－バー外枠最大値設定
      .CntFP.mcntFPintPbar(1) = 0   '位置設定
      .CntFP.cntsubFP_Disp(6)     '新設定

    End With

    ' The count is reset first, so a cancelled run leaves 0 behind rather than the previous count.
    mdecRec_Cnt = 0
    '一覧表データクリア
    gdtbMain.Clear()
    gdtbMain_Syohn.Clear()
    gdtbMain_Kyaku.Clear()
    gdtbMain_Disp.Clear()


    If gudt項目Data(0).mintFlag = 1 Then

      ' subPara_new runs before any filter or requested field is set, so everything below is
      ' applied to the renewed parameters.
      With gFrmモニター明細
        '明細取得用 1存在 2継承元 3継承先
        .subPara_new()  'パラはNEW

        'Callモード・テーブル
        .gintBaraType = 0      '明細・締
        .gintTABLE = 34        '月別販売実績サマリー
        .gblnGeT明細 = True       '明細ON
        Call subモニター明細_共通項目作成()   '共通項目

        .gPara取得M(2).blnGetFlag = True      '事業所部門
        .gPara取得M(3).blnGetFlag = True      '事業所
        .gPara取得M(4).blnGetFlag = True      '商品部種別
        .gPara取得M(10).blnGetFlag = True   '商品部種別分類
        .gPara取得M(5).blnGetFlag = True      '商品部種別分類細分類ライン

        .gPara取得M(11).blnGetFlag = True 'プロジャー会社
        .gPara取得M(16).blnGetFlag = True 'プロジャー会社名
        .gPara取得M(18).blnGetFlag = True 'プロジャー拡張品種

        .gPara取得M(7).blnGetFlag = True      '部門
        .gPara取得M(23).blnGetFlag = True '部門取引先
        .gPara取得M(29).blnGetFlag = True    '商品レベル

        .gPara取得M(35).blnGetFlag = True '商品取引先
        .gPara取得M(38).blnGetFlag = True   '商品顧客
        .gPara取得M(28).blnGetFlag = True     '商品大
        .gPara取得M(34).blnGetFlag = True     '商品中
        .gPara取得M(37).blnGetFlag = True     '商品分類
        .gPara取得M(44).blnGetFlag = True     '商品品番
        .gPara取得M(22).blnGetFlag = True     '商品品番他

        ' The maker field is requested only when gintSENMON is 1, matching subRowData_Syori, which
        ' reads MAKER only under the same condition.
        If gintSENMON = 1 Then  '専門店選択

          .gPara取得M(15).blnGetFlag = True  'メーカー
        End If

        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 1
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)  '新設定

        .ShowDialog()


        ' gblnCancel False means the dialog was confirmed; only then are its rows processed.
        If .gblnCancel = False Then ' OK押下なら
          Call subdtbData_To_dtbMain_Syori(0)   'データセットを加工

        Else  'cancel押下なら
          blnRtn = False
        End If

      End With
    End If

    If blnRtn = True Then

      gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 2
      gFrmプリント範囲.CntFP.cntsubFP_Disp(6)   '新設定

      Dim DT As DataTable
      Dim DTS As DataTable
      Dim DTK As DataTable

      'dgGrid設定
      Dim drv As DataRowView
      Dim drvS As DataRowView
      Dim drvK As DataRowView


      ' Sorting by the key columns through DefaultView and importing into a clone puts the rows in
      ' key order. The clone then replaces gdtbMain, and the product and customer lists below are
      ' rebuilt the same way, ordered by CD.
      strSort = " SDATE , TENPO , REGNO , DENP , KUBN , GYO "

      dV = gdtbMain.DefaultView
      DT = gdtbMain.Clone
      dV.Sort = strSort
      For Each drv In dV
        DT.ImportRow(drv.Row)
      Next
      gdtbMain.Clear()
      gdtbMain = DT

      dVS = gdtbMain_Syohn.DefaultView
      DTS = gdtbMain_Syohn.Clone
      dVS.Sort = "CD "
      For Each drvS In dVS
        DTS.ImportRow(drvS.Row)
      Next
      gdtbMain_Syohn.Clear()
      gdtbMain_Syohn = DTS

      dVK = gdtbMain_Kyaku.DefaultView
      DTK = gdtbMain_Kyaku.Clone
      dVK.Sort = " CD "

      For Each drvK In dVK
        DTK.ImportRow(drvK.Row)
      Next
      gdtbMain_Kyaku.Clear()
      gdtbMain_Kyaku = DTK

    End If

    gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 3
    gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
    '最後に
    If blnRtn = True Then
      ' mdecRec_Cnt counts the distinct detail rows left after duplicates were dropped, not the
      ' rows fetched.
      mdecRec_Cnt = CDec(gdtbMain.Rows.Count)
      If mdecRec_Cnt = 0 Then
        'ファンクションキー制御
        gFrmプリント範囲.Fkey(9) = False    '再表示オフ
        gFrmプリント範囲.subFkey_Function()

        With gobjCommDB

          If .FncGET_MSG(15, 15) Then
            MsgBox(.mstrMsg_1)
            ' Focus returns to the store box when it is enabled, otherwise to the date box.
            If gFrmプリント範囲.txt店舗From.Enabled = True Then
              gFrmプリント範囲.txt店舗From.Focus()
            Else
              gFrmプリント範囲.txt日付From.Focus()
            End If

            gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

          End If
        End With

      End If

    End If
    '終了
    gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
    gFrmプリント範囲.CntFP.Refresh()

    Return blnRtn

  End Function
#End Region

#Region "定義"

  ''' <summary>
  ''' Shape of the XML screen definition. XmlSerializer writes each public field as an element of
  ''' the same name, so renaming a field changes the element it reads from existing files.
  ''' </summary>
  Structure XmlData

    Public Xml名称 As String
    Public Xmlタイトル As String
    Public Xml店舗 As String
    Public Xml年月 As String
    Public Xml日付 As String
    Public Xml大分類 As String
    Public Xml分類 As String
    Public Xml部門 As String
    Public Xml仕入先 As String
    Public Xmlメーカー As String
    Public Xml商品 As String
    Public Xml得意先 As String
    Public Xml担当者 As String
    Public Xmlクラス As String
    Public Xml委託 As String
    Public Xmlレポート As String
    Public Xmlレジ As String
    Public Xml品番 As String
    Public Xmlカラー As String
    Public Xmlサイズ As String
    Public Xml季節 As String
    Public Xml年月日 As String
    Public Xml年月日２ As String
    Public Xml年月日３ As String
    Public Xml年月日４ As String
    Public Xmlチェック1 As String
    Public Xmlチェック2 As String
    Public Xmlラジオ1 As String
    Public Xmlラジオ2 As String
    Public Xmlラジオ3 As String
    Public Xml帳票ヘッダーA As String
    Public Xml帳票ヘッダーB As String
    Public Xml帳票ヘッダーC As String
    Public Xml帳票ヘッダーD As String
    Public Xmlプリンター As String


  End Structure

#End Region

End Class
