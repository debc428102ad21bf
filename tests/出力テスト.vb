Imports System.IO

'****************************************************************************
'* 抽出表示からの出力：F8 ＣＳＶ・伝票表示
'****************************************************************************
Public Class 出力テスト

  Private Shared Function 抽出() As FrmMT5051_抽出表示
    Return 画面(Of FrmMT5051_抽出表示)()
  End Function

  '**** 保存ダイアログ（xdotool でファイル名を入れる。Nothing で取消） ****
  Public Shared Function 保存画面() As Boolean
    ' The save dialog is found only as a visible open form whose caption ends in 書出し, so both the
    ' CSV and the PDF steps wait on this check before typing a file name.
    Return Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso f.Text.EndsWith("書出し"))
  End Function

  Public Shared Sub subファイル名(ByVal strFile As String)
    ' The keystrokes come from a separate shell after a 0.3 second delay, so the dialog has focus
    ' when they arrive. Nothing sends Escape to cancel; any other value is typed into the dialog
    ' and then Return is pressed. The name is placed inside single quotes, so it must not contain
    ' one.
    Process.Start("sh", "-c ""sleep 0.3; " & If(strFile Is Nothing, "xdotool key Escape""", "xdotool type --delay 5 '" & strFile & "'; xdotool key Return"""))
  End Sub

  '**** 範囲画面で期間を入れて F12、抽出表示で処理して F1・F1 ****
  Public Shared Sub sub抽出して(ByVal 処理() As 操作, Optional ByVal intRbn1 As Integer = 3)
    ' The step list always starts by filling the range screen and pressing F12, then runs the
    ' caller's steps on the extraction display, and ends by closing the extraction display and
    ' then the range screen with F1.
    Dim lst As New List(Of 操作) From {
      手順(AddressOf 範囲表示, Sub()
                               sub入力(gFrmプリント範囲.txt日付From, "2026/12/01")
                               sub入力(gFrmプリント範囲.txt日付To, "2026/12/03")
                               ' When intRbn1 is 1, rbn1_1 is checked, which makes F12 open the
                               ' customer selection form first; the default of 3 leaves the option
                               ' group unchanged.
                               If intRbn1 = 1 Then gFrmプリント範囲.rbn1_1.Checked = True
                               subキー(gFrmプリント範囲, Keys.F12)
                             End Sub)}
    ' The extra step that confirms the selection form with F12 is added only in that case, so the
    ' caller's steps still begin on the extraction display.
    If intRbn1 = 1 Then lst.Add(手順(Function() 表示中(Of FrmMT5051_選択)(), Sub() subキー(画面(Of FrmMT5051_選択)(), Keys.F12)))
    lst.AddRange(処理)
    ' Closing waits until the extraction display is shown and exactly three forms are visible, so
    ' any dialog or child form opened by the caller's steps has gone before F1 is pressed.
    lst.Add(手順(Function() 表示中(Of FrmMT5051_抽出表示)() And Application.OpenForms.Cast(Of Form).Count(Function(f) f.Visible) = 3,
                 Sub() subキー(画面(Of FrmMT5051_抽出表示)(), Keys.F1)))
    lst.Add(手順(AddressOf 範囲表示, Sub() subキー(gFrmプリント範囲, Keys.F1)))
    sub自動実行(Sub() Application.Run(New mFrmMT5051), lst.ToArray)
  End Sub

  '**** F8：表示中の明細を Shift_JIS の CSV へ、フォルダは終了時に保存 ****
  <Fact>
  Public Sub F8で明細をCSVに書き出す()
    subリセット()
    Dim strDir As String = Path.Combine(Path.GetTempPath, "mt5051_csv")
    Directory.CreateDirectory(strDir)
    Dim strFile As String = Path.Combine(strDir, "uriage.CSV")
    ' Deleting the file first means the read below succeeds only if the export wrote a new file.
    File.Delete(strFile)
    Dim strMsg As String = ""
    sub抽出して({
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub() subキー(抽出, Keys.F8)),
      手順(AddressOf 保存画面, Sub() subファイル名(strFile)),
      手順(Function() Not 保存画面() And 抽出.CntFP1.mcntFPstrMsg <> "CSV書込中です。", Sub() strMsg = 抽出.CntFP1.mcntFPstrMsg)})
    Dim lines() As String = File.ReadAllLines(strFile, Text.Encoding.GetEncoding("Shift_JIS"))
    Assert.Equal("ＣＳＶファイルを書込みました。", strMsg)
    Assert.Equal("売上明細問合せ(MT5051)", lines(0))
    Assert.Equal("日付,店舗,店舗名称,区分,レジ番号,伝票番号,顧客,顧客名称,部門,部門名称,商品,商品名称,数量,単価,売上売価,値引,", lines(2))
    Assert.Equal(13, lines.Length)
    Assert.Equal("20261202,1,本店,売上,2,102,1002,井上様,10,食品,4901000000011,クッキー,4,330,1320,10,", lines(7))
    Assert.Equal("20261202,2,駅前店,返品,1,202,1002,井上様,20,雑貨,4901000000042,マグカップ,-1,800,-800,0,", lines(8))
    ' A fresh clsCommDB loads the settings from gstrBin, which shows whether the chosen folder was
    ' saved as the last CSV path when the program closed.
    Dim obj As New clsCommDB With {.mstrPATH = gstrBin}
    obj.pfc共通開始(Nothing)
    Assert.Equal(strDir, obj.Xml初期設定.XmlCSV_WRITE_PATHLast)
  End Sub

  '**** F8 の異常：取消 21・拡張子違い 22・書けないファイル 20 ****
  <Fact>
  Public Sub F8の取消と拡張子違いと書込不可()
    subリセット()
    Dim lst As New List(Of String)
    Dim lst手順 As New List(Of 操作)
    ' Three failures are tested in one run, and their messages are collected in order: Nothing
    ' cancels the dialog, a .txt name fails the extension check, and a file under /proc cannot be
    ' opened for writing.
    For Each strFile As String In {Nothing, "/tmp/mt5051_x.txt", "/proc/mt5051.csv"}
      ' The lambdas capture s, so each round's steps keep their own file name.
      Dim s As String = strFile
      ' Each F8 waits until no save dialog is open, so the rounds cannot overlap.
      lst手順.Add(手順(Function() 表示中(Of FrmMT5051_抽出表示)() And Not 保存画面(), Sub() subキー(抽出, Keys.F8)))
      lst手順.Add(手順(AddressOf 保存画面, Sub() subファイル名(s)))
      lst手順.Add(手順(Function() Not 保存画面() And 抽出.CntFP1.mcntFPstrMsg <> "CSV書込中です。", Sub() lst.Add(抽出.CntFP1.mcntFPstrMsg)))
    Next
    sub抽出して(lst手順.ToArray)
    Assert.Equal({"ファイルの保存を取り消しました。", "ファイルの種類が正しくありません。", "ファイルが開けません。"}, lst)
  End Sub

  '**** 伝票表示：ダブルクリックで 3 行の伝票、返品伝票は 返品 とマイナスの合計 ****
  <Fact>
  Public Sub 伝票を照会表示する()
    subリセット()
    Dim lst As New List(Of String)
    ' The slip form is looked up again on every call because it exists only while it is open, and
    ' the steps below wait for it to appear and disappear.
    Dim fncDenp As Func(Of frmDENP_DISP.mFrmDENP_DISP) = Function() 画面(Of frmDENP_DISP.mFrmDENP_DISP)()
    Dim subRead As Action =
      Sub()
        ' Line breaks in the header are replaced with | so the whole header can be compared as one
        ' string.
        lst.Add(fncDenp().lblHead.Text.Replace(vbCrLf, "|"))
        ' Each grid row is reduced to cells 0, 4 and 7, and the rows are joined with semicolons.
        lst.Add(String.Join(";", fncDenp().dgvDENP.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(4).Value & " " & r.Cells(7).Value)))
        lst.Add(fncDenp().lblTotal.Text)
        ' F1 closes the slip, which lets the next step wait until fncDenp returns Nothing.
        subキー(fncDenp(), Keys.F1)
      End Sub
    sub抽出して({
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub() fnc呼出(抽出, "dgvMT5051_CellDoubleClick", Nothing, New DataGridViewCellEventArgs(0, 0))),
      手順(Function() fncDenp() IsNot Nothing, subRead),
      手順(Function() fncDenp() Is Nothing, Sub()
                                             抽出.dgvMT5051.CurrentCell = 抽出.dgvMT5051.Rows(5).Cells(0)
                                             ' The second slip comes from the content-click
                                             ' handler at column 13 of row 5, after row 5 is made
                                             ' current; the assertions expect the return slip with
                                             ' negative totals.
                                             fnc呼出(抽出, "dgvMT5051_CellContentClick", Nothing, New DataGridViewCellEventArgs(13, 5))
                                           End Sub),
      手順(Function() fncDenp() IsNot Nothing, subRead)})
    Assert.Equal("日付 2026/12/01　店舗 1 本店　レジ 1　伝票 101　売上|担当者 123 佐藤　顧客 1001 青木様　（照会専用）", lst(0))
    Assert.Equal("1 クッキー 600;2 せんべい 250;3 ハンカチ 1,500", lst(1))
    Assert.Equal("合計　数量 6　売上売価 2,350　値引 20", lst(2))
    ' Only part of the return slip's header is checked, so Contains is used instead of Equal.
    Assert.Contains("伝票 202　返品", lst(3))
    Assert.Equal("1 マグカップ -800", lst(4))
    Assert.Equal("合計　数量 -1　売上売価 -800　値引 0", lst(5))
  End Sub

End Class
