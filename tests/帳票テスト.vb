Imports System.IO

'****************************************************************************
'* 帳票：F5 表示・F7 ＰＤＦ・F6 即印字、条件欄と頁数
'****************************************************************************
Public Class 帳票テスト

  Private Shared Function 抽出() As FrmMT5051_抽出表示
    Return 画面(Of FrmMT5051_抽出表示)()
  End Function

  ''' <summary>
  ''' Only items of Kind 0 are kept, with their text trimmed, so the assertions can compare exact
  ''' strings.
  ''' </summary>
  Private Shared Function fnc頁の文字(ByVal doc As DataDynamics.ActiveReports.Document, ByVal intPage As Integer) As List(Of String)
    Return doc.Pages(intPage).Items.Where(Function(it) it.Kind = 0).Select(Function(it) it.Text.Trim).ToList
  End Function

  Private Shared Function fncログ() As String
    ' Reads the daily log under gstrBin\LOG, named with today's date in yyyyMMdd form. It returns
    ' an empty string when the file is missing, so no match is found.
    Dim strFile As String = Path.Combine(gstrBin, "LOG", "LOG" & Format(Now, "yyyyMMdd") & ".txt")
    Return If(File.Exists(strFile), File.ReadAllText(strFile, Text.Encoding.GetEncoding("Shift_JIS")), "")
  End Function

  Private Shared Function fnc最後の連番(ByVal strMode As String) As Integer
    ' The last match is the most recent entry for the given mode; its captured eight-digit number
    ' is returned. When there is no match the result is -1, so a check for a value greater than 0
    ' fails.
    Dim m = Text.RegularExpressions.Regex.Matches(fncログ(), "mFrmRptPrint,売上明細問合せ" & strMode & " ,文書管理連番 :(\d{8}),担当者 : 1")
    Return If(m.Count = 0, -1, CInt(m(m.Count - 1).Groups(1).Value))
  End Function

  '**** F5 表示：プレビューに条件・見出し・店舗見出し・明細、F1 で閉じる、ログ ****
  <Fact>
  Public Sub F5でプレビューを表示する()
    subリセット()
    Dim lst As New List(Of String)
    Dim intPages As Integer
    Dim fncView As Func(Of mFrmRptPrint) = Function() 画面(Of mFrmRptPrint)()
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub()
                               sub入力(gFrmプリント範囲.txt日付From, "2026/12/01")
                               sub入力(gFrmプリント範囲.txt日付To, "2026/12/03")
                               gFrmプリント範囲.rbn3_2.Checked = True
                               subキー(gFrmプリント範囲, Keys.F12)
                             End Sub),
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub() subキー(抽出, Keys.F5)),
      手順(Function() fncView() IsNot Nothing AndAlso fncView().Viewer1.Document IsNot Nothing AndAlso fncView().Viewer1.Document.Pages.Count > 0,
        Sub()
          lst = fnc頁の文字(fncView().Viewer1.Document, 0)
          intPages = fncView().Viewer1.Document.Pages.Count
          subキー(fncView(), Keys.F1)
        End Sub),
      手順(Function() fncView() Is Nothing And 表示中(Of FrmMT5051_抽出表示)(), Sub() subキー(抽出, Keys.F1)),
      手順(AddressOf 範囲表示, Sub() subキー(gFrmプリント範囲, Keys.F1)))
    Assert.Equal(1, intPages)
    Assert.Contains("売上明細問合せ", lst)
    Assert.Contains("対象日付:", lst)
    Assert.Contains("2026/12/01", lst)
    Assert.Contains("2026/12/03", lst)
    Assert.Contains(lst, Function(s) s.StartsWith("表示順") And s.EndsWith("店舗・売上順"))
    Assert.Contains("値引", lst)
    ' Each store name is expected six times on the single page.
    Assert.Equal(6, lst.Where(Function(s) s = "本店").Count)
    Assert.Equal(6, lst.Where(Function(s) s = "駅前店").Count)
    Assert.True(fnc最後の連番("プレビュー") > 0)
  End Sub

  '**** F7 ＰＤＦ・F6 即印字（CUPS の PDF プリンター）：ファイルとログ（連番が増える） ****
  <Fact>
  Public Sub F7でPDFをF6で印刷する()
    subリセット()
    Dim strPdf As String = Path.Combine(Path.GetTempPath, "mt5051_report.PDF")
    File.Delete(strPdf)
    ' Both possible spool folders are searched; the one that does not exist is skipped.
    Dim strSpool() As String = {"/root/PDF", "/var/spool/cups-pdf/ANONYMOUS"}
    Dim dtStart As DateTime = Now
    Dim lst As New List(Of String)
    出力テスト.sub抽出して({
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub() subキー(抽出, Keys.F7)),
      手順(AddressOf 出力テスト.保存画面, Sub() 出力テスト.subファイル名(strPdf)),
      手順(Function() Not 出力テスト.保存画面() And 画面(Of mFrmRptPrint)() Is Nothing And File.Exists(strPdf),
        Sub()
          lst.Add(抽出.CntFP1.mcntFPstrMsg)
          ' The printer name is set before F6, so the immediate print goes to the PDF printer.
          gstrPrinterNm = "PDF"
          subキー(抽出, Keys.F6)
          lst.Add(抽出.CntFP1.mcntFPstrMsg)
        End Sub)})
    Assert.Equal({"ＰＤＦファイルを出力します。", "印刷が終了しました。"}, lst)
    Dim bytes() As Byte = File.ReadAllBytes(strPdf)
    Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
    Assert.Matches("Pages:\s+1\n", fncコマンド("pdfinfo", strPdf))
    ' The log numbers show that the immediate print was logged with a higher number than the PDF
    ' output.
    Assert.True(fnc最後の連番("即印字") > fnc最後の連番("ＰＤＦ"))
    Dim blnPrinted As Boolean = False
    ' Polls up to 60 times at 500 ms, about 30 seconds in all. Only files written since dtStart
    ' count.
    For i As Integer = 1 To 60
      blnPrinted = strSpool.Where(AddressOf Directory.Exists).SelectMany(Function(d) Directory.GetFiles(d, "*.pdf")).Any(Function(f) File.GetLastWriteTime(f) >= dtStart)
      If blnPrinted Then Exit For
      Threading.Thread.Sleep(500)
    Next
    Assert.True(blnPrinted, "CUPS の PDF が出ていない")
    '顧客選択で印刷先なし：印刷画面に渡る帳票は _A（題に選択名）、取消で戻る
    subリセット()
    出力テスト.sub抽出して({
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub() subキー(抽出, Keys.F6)),
      手順(Function() fnc印刷画面() IsNot Nothing,
        Sub()
          Dim dlg As Form = fnc印刷画面()
          ' The dialog's private owner field is reached through late binding to get its Document.
          ' That object's private mDoc field holds the report whose first page is read.
          Dim prt As Object = dlg.GetType.GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dlg).Document
          lst = fnc頁の文字(prt.GetType.GetField("mDoc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(prt), 0)
          ' Cancelling returns control to the extraction display; the extra argument of 1 below
          ' runs this round through customer selection.
          dlg.DialogResult = DialogResult.Cancel
        End Sub)}, 1)
    Assert.Contains("売上明細問合せ(顧客選択)", lst)
  End Sub

  Private Shared Function fnc印刷画面() As Form
    Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible And f.Text = "Print")
  End Function

  '**** 条件欄（定義の位置順）と頁数（明細 70 行で 3 頁） ****
  <Fact>
  Public Sub 帳票の条件欄と頁数()
    subリセット()
    ' generate_series(1, 60) adds sixty lines to one slip, and the total row count is expected to
    ' fill three pages.
    Dim strSQL As String = "INSERT INTO T_URIAGE (KAISYA, S_DATE, TENPO, REGNO, DENP, KUBN, GYO, BUMON, JAN, KYAKU, KOSU, URKIN, URKEI) SELECT 1, 20261203, 1, 9, 900, 1, g, 10, 4901000000011, 1001, 1, 300, 300 FROM generate_series(1, 60) g"
    subSQL(strSQL)
    Dim lst As New List(Of String)
    Dim intPages As Integer
    出力テスト.sub抽出して({
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(),
        Sub()
          ' The report is built and run directly from the data currently loaded, without using a
          ' function key.
          Dim rpt As New RptMT5051_Out
          rpt.Run()
          intPages = rpt.Document.Pages.Count
          Dim ctl = rpt.Sections("GrpHead").Controls
          ' Each label is recorded as its trimmed text and visibility; for lbl9 only visibility is
          ' recorded.
          For Each strNm As String In {"lbl1", "lbl1From", "lbl1To", "lbl3", "lbl3From", "lbl3To", "lbl3Kara", "lbl8", "lbl12"}
            Dim c = ctl.Find(Function(x) x.Name = strNm)
            lst.Add(c.Text.Trim & "/" & c.Visible)
          Next
          lst.Add(CStr(ctl.Find(Function(x) x.Name = "lbl9").Visible))
        End Sub)})
    Assert.Equal(3, intPages)
    Assert.Equal({"店舗コード:/True", "0/True", "99999/True", "対象日付:/True", "2026/12/01/True", "2026/12/03/True", "～/True",
                  "得意先:/True", "選択タイプ　  選択なし/True", "False"}, lst)
  End Sub

  '**** 専門店（その他名 999/52 = 1）：メーカー名と品番・カラー・サイズ、帳票ではメーカー名を 16 バイトで切る ****
  <Fact>
  Public Sub 専門店ではメーカーと品番カラーサイズを出す()
    subリセット()
    ' The M_SNAME row with keys 999/52 and VALUE1 1 turns on the specialty store layout, and the
    ' long maker name makes truncation visible.
    subSQL("INSERT INTO M_SNAME (KAISYA, MAIN, SUB, NM, VALUE1) VALUES (1, 999, 52, '専門店', 1); UPDATE M_MAKER SET NM = 'Aとても長いメーカー名' WHERE CD = 7;")
    Dim strRow As String = ""
    Dim lst As New List(Of String)
    出力テスト.sub抽出して({
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(),
        Sub()
          Dim r As DataRow = gdtbMain_Disp.Rows(0)
          strRow = CStr(r("MAKERNM") & "|" & r("HINCOSI"))
          Dim rpt As New RptMT5051_Out
          rpt.Run()
          ' Only printed lines ending in the product code, colour and size text are kept.
          lst = fnc頁の文字(rpt.Document, 0).Where(Function(t) t.EndsWith("CK-01 001 01")).ToList
        End Sub)})
    Assert.Equal("Aとても長いメーカー名|CK-01 001 01", strRow)
    ' Counting a full-width character as two bytes, A is 1 byte and the next seven characters are
    ' 14, for 15 bytes; one more character would make 17, so the name stops there and is padded
    ' before the code text.
    Assert.Equal("Aとても長いメー  CK-01 001 01", lst(0))
  End Sub

End Class
