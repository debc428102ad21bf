Imports System.Text
Imports Npgsql

'****************************************************************************
'* MT5051 売上履歴問合せ　共通変数・共通関数
'****************************************************************************
Public Module ModMT5051_Main

  '**** プログラム情報 ****
  Public gstrPGMID As String = "MT5051"
  Public gstrVER As String = "Ver1.00"
  Public gstrName As String = "売上履歴問合せ"
  Public gHeaderTitle As String = ""
  Public gstrAPL_PATH As String = ""
  Public gstrPrinterNm As String = ""

  '**** 共通設定（共通設定ファイル） ****
  Public gintIni会社 As Integer
  Public gintIni店舗 As Integer
  Public gstrIni名称 As String
  Public gintIni端末 As Integer
  Public gstrIni端末名称 As String
  ''' <summary>
  ''' The print range form has its own field with this name, and sub担当者 changes that field, not this
  ''' one.
  ''' </summary>
  Public glngIni担当者 As Long
  Public gintInt複数起動 As Integer
  Public gstrIniオラクル As String
  Public gstrIniCSV_READ_PATH As String
  Public gstrIniCSV_READ_PATHLast As String
  Public gintIniCSV_READ_Last As Integer
  Public gstrIniCSV_WRITE_PATH As String
  Public gstrIniCSV_WRITE_PATHLast As String
  Public gintIniCSV_WRITE_Last As Integer
  Public gstrIniEXCEL_PATH As String
  Public gstrIniPDF_PATH As String
  Public gstrIniLOG_PATH As String
  Public gstrIniLOG As String
  Public gintIni端末Level As Integer
  Public gintIni担当Level As Integer
  Public gintIniメンテMode As Integer
  Public gblnIni実行chk As Boolean
  Public gintIniSuperPassWord As Integer
  Public gintIniPrintNo As Integer
  Public gintIni検索 As Integer
  Public gintIni処理店舗 As Integer
  Public gstrIniプリンター As String = ""
  Public gintIni週開始曜日 As Integer
  Public gintIni下代表示 As Integer
  Public gintIniTotalPage As Integer

  '**** 起動時情報 ****
  Public gintSTART_Date As Integer
  Public gintSTART_Time As Integer
  Public gintSyohnTenpoLock As Integer
  Public gintSENMON As Integer          '専門店（0:なし 1:あり）
  Public gintColor_Select As Integer
  Public gintSize_Select As Integer
  Public gint処理タイプ As Integer
  Public gint期首 As Integer
  Public gint締日 As Integer

  '**** 画面選択 ****
  Public gintRbn1_Type As Integer       '0:なし 1:顧客選択 2:商品選択 3:選択なし
  Public gintRbn2_Type As Integer
  Public gintRbn3_Type As Integer       '1:売上順 2:店舗・売上順
  Public gintPrintType As Integer       '1:プレビュー 2:即印字 3:ＰＤＦ
  Public glngSELECTCD As Long

  '**** ファンクションキー色 ****
  Public gcolB表示 As Color = Color.LightSkyBlue
  Public gcolF表示 As Color = Color.Black
  Public gcolB即印字 As Color = Color.LightGreen
  Public gcolF即印字 As Color = Color.Black
  Public gcolBＰＤＦ As Color = Color.Khaki
  Public gcolFＰＤＦ As Color = Color.Black
  Public gcolBＣＳＶ As Color = Color.Plum
  Public gcolFＣＳＶ As Color = Color.Black

  '**** データベース ****
  Public mcnnMate As New NpgsqlConnection

  '**** データテーブル ****
  Public gdtbMain As New DataTable
  Public gdtbMain_Disp As New DataTable
  Public gdtbMain_Syohn As New DataTable
  Public gdtbMain_Kyaku As New DataTable
  Public gdtbKyaku_Sub As New DataTable
  Public gdtbSyohn_Sub As New DataTable
  ''' <summary>
  ''' The name lookups and sub担当者 search these tables by primary key. The selection lists built from
  ''' them need CD and NM columns.
  ''' </summary>
  Public gdtbTenpo As New DataTable
  Public gdtbSiire As New DataTable
  Public gdtbBumon As New DataTable
  Public gdtbTanto As New DataTable
  Public gdtbsname As New DataTable

  '**** 共通オブジェクト・マスター ****
  Public gobjCommDB As New clsCommDB
  Public gobjTenpo As New clsMaster("M_TENPO")
  Public gobjDbnri As New clsMaster("M_DBNRI")
  Public gobjBunri As New clsMaster("M_BUNRI")
  Public gobjBumon As New clsMaster("M_BUMON")
  Public gobjTanto As New clsMaster("M_TANTO")
  Public gobjSiire As New clsMaster("M_SIIRE")
  Public gobjMaker As New clsMaster("M_MAKER")
  Public gobjClass As New clsMaster("M_CLASS")
  Public gobjRegmf As New clsMaster("M_REGMF")
  Public gobjSyohn As New clsSyohn
  Public gobjKmf As New clsKmf
  Public gobjSname As New clsSname
  Public gobjSystm As New clsSystm

  '**** フォーム ****
  Public gobjPassWord As New mFrmPassWord
  ''' <summary>
  ''' One shared instance. Its public definition fields must be filled from the module's arrays
  ''' below before it loads.
  ''' </summary>
  Public gFrmプリント範囲 As New Frmプリント範囲.mFrmプリント範囲
  Public gFrmモニター明細 As New mFrmモニター明細
  Public gFrmMs_Get As New mFrmMs_Get
  Public gFrm選択 As New FrmMT5051_選択
  Private mFrm抽出表示 As FrmMT5051_抽出表示

  '**** 抽出表示（表示のたびに新しい画面で開く） ****
  Public ReadOnly Property gFrm抽出表示 As FrmMT5051_抽出表示
    Get
      ' A new form is made whenever the previous one is missing or hidden, for example after it
      ' was closed, and the hidden one is disposed first. A visible form is returned as it is.
      If mFrm抽出表示 Is Nothing OrElse Not mFrm抽出表示.Visible Then
        If mFrm抽出表示 IsNot Nothing Then mFrm抽出表示.Dispose()
        mFrm抽出表示 = New FrmMT5051_抽出表示
      End If
      Return mFrm抽出表示
    End Get
  End Property

  '**** 画面定義 ****
  Public gudt項目Data(23) As Frmプリント範囲.udt項目Data
  Public gudtCommandData(5) As Frmプリント範囲.udtCommandData
  Public gudtチェックボックス項目Data(2) As Frmプリント範囲.udtボックス項目Data
  Public gudtラジオボックス項目Data(3) As Frmプリント範囲.udtボックス項目Data
  Public gudt帳票ヘッダー項目Data(4) As udt帳票ヘッダー項目Data
  Public gItemData As udtItemData

  '**** 帳票ヘッダー定義 ****
  Public Structure udt帳票ヘッダー項目Data
    Public mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5 As String
    Public mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
    Public mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15 As String
    Public mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
    Public mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25 As String
    Public mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
  End Structure

  '**** 明細1行 ****
  Public Structure udtItemData
    Public intSDATE, intTENPO, intREGNO, intDENP, intKUBN, intGYO, intUTIME As Integer
    Public intBUMON, intKOSU, intMaker, intUKIN, intURKEI, intNEBK As Integer
    Public lngJAN, lngKYAKU As Long
  End Structure

  '******************************************************************************
  '*　機能　　：　店舗名称取得
  '******************************************************************************
  Public Function gFnc店舗名称取得(ByVal intTenpo As Integer) As String
    ' Returns an empty name when gdtbTenpo has no primary key.
    Return Fnc名称_Find(gdtbTenpo, intTenpo)
  End Function

  '******************************************************************************
  '*　機能　　：　部門名称取得
  '******************************************************************************
  Public Function gFnc部門名称取得(ByVal intBumon As Integer) As String
    Return Fnc名称_Find(gdtbBumon, intBumon)
  End Function

  '******************************************************************************
  '*　機能　　：　メーカー名称取得（メーカーマスター）
  '******************************************************************************
  Public Function gFncメーカー名称取得(ByVal intMaker As Integer) As String
    ' The company code is set on the shared maker master before each lookup.
    gobjMaker.mintKAISYA = gintIni会社
    Return gobjMaker.fnc名称_get(intMaker)
  End Function

  Public Function Fnc名称_Find(ByVal dtb As DataTable, ByVal objCD As Object) As String
    ' Rows.Find needs a primary key, so without one an empty name is returned. An unknown code
    ' also gives an empty name.
    If dtb.PrimaryKey.Length = 0 Then Return ""
    Dim drw As DataRow = dtb.Rows.Find(objCD)
    If drw Is Nothing Then Return ""
    ' The table must have an NM column.
    Return CStr(drw("NM"))
  End Function

  '******************************************************************************
  '*　機能　　：　品番・カラー・サイズ取得（商品マスター）
  '******************************************************************************
  Public Function FncHINCOSI_GET(ByVal intTenpo As Integer, ByVal lngJAN As Long) As String
    With gobjSyohn
      ' Clears the previous lookup so that no old values remain in slot 0.
      Call .sub商品_Clear_All()
      .mudtSYOHN(0).mintKAISYA = gintIni会社
      .mudtSYOHN(0).mintTENPO = intTenpo
      .mudtSYOHN(0).mlngCD = lngJAN
      ' An empty string means no product was found.
      If .fnc商品_get() = False Then Return ""
      ' Colour is padded to 3 digits and size to 2, so colour 5 and size 3 give '<品番> 005 03'.
      Return .mudtSYOHN(0).mstrHINBAN & " " & Format(.mudtSYOHN(0).mintCOLOR, "000") & " " & Format(.mudtSYOHN(0).mintSIZE, "00")
    End With
  End Function

  '******************************************************************************
  '*　機能　　：　バイトカット（Shift_JIS で intByte バイトに切る。境目の全角は空白にする）
  '******************************************************************************
  Public Function Fncバイトカット(ByVal strData As String, ByVal intByte As Integer) As String
    ' Bytes are counted as Shift_JIS, where full-width characters take 2 bytes and ASCII
    ' characters 1.
    Dim enc As Encoding = Encoding.GetEncoding("Shift_JIS")
    Dim intLen As Integer = 0
    Dim sb As New StringBuilder
    For Each c As Char In strData
      ' Example: three full-width characters cut to 5 bytes keep two (4 bytes) and add one space,
      ' giving 5 bytes. A string shorter than the limit is returned unpadded.
      If intLen + enc.GetByteCount(c.ToString) > intByte Then
        ' Pads the bytes left at the cut so that the result fills exactly intByte.
        sb.Append(Space(intByte - intLen))
        Exit For
      End If
      intLen += enc.GetByteCount(c.ToString)
      sb.Append(c)
    Next
    Return sb.ToString
  End Function

End Module
