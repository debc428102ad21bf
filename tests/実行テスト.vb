'****************************************************************************
'* F12 実行・顧客選択・F9 再表示・抽出条件の受渡し・該当なし
'****************************************************************************
Public Class 実行テスト

  ''' <summary>
  ''' Gives short access to the shared range form that every test in this class drives.
  ''' </summary>
  Private Shared Function 範囲() As Frmプリント範囲.mFrmプリント範囲
    Return gFrmプリント範囲
  End Function

  Private Shared Sub sub期間(ByVal strFrom As String, ByVal strTo As String)
    sub入力(範囲.txt日付From, strFrom)
    sub入力(範囲.txt日付To, strTo)
  End Sub

  ''' <summary>
  ''' Walks the controls breadth first: the list grows while i scans it, so nested controls at every
  ''' depth are reached. First throws if no button has the given text.
  ''' </summary>
  Private Shared Function fncボタン(ByVal frm As Form, ByVal strText As String) As Button
    Dim lst As New List(Of Control) From {frm}
    Dim i As Integer = 0
    While i < lst.Count
      lst.AddRange(lst(i).Controls.Cast(Of Control))
      i += 1
    End While
    Return lst.OfType(Of Button).First(Function(b) b.Text = strText)
  End Function

  '**** F12：期間の明細を店舗・売上順で表示、TAXKUBN 1 は S 列、F9 で同じ結果を再表示 ****
  <Fact>
  Public Sub F12で期間の明細を表示しF9で再表示する()
    subリセット()
    Dim lst1 As New List(Of String), lst2 As New List(Of String)
    Dim blnF9 As Boolean
    ' Each display row becomes a store-date-slip-amount key, so the list captures both the content
    ' and the order of the rows.
    Dim fncRows As Func(Of List(Of String)) =
      Function() gdtbMain_Disp.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TENPO") & "-" & r("SDATE") & "-" & r("DENP") & "-" & r("UKIN"))).ToList
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub()
                               sub期間("2026/12/01", "2026/12/02")
                               範囲.rbn3_2.Checked = True
                               subキー(範囲, Keys.F12)
                             End Sub),
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub()
                                                     lst1 = fncRows()
                                                     subキー(画面(Of FrmMT5051_抽出表示)(), Keys.F1)
                                                   End Sub),
      手順(AddressOf 範囲表示, Sub()
                               ' Fkey(9) is read before F9 is pressed, to show that F9 became
                               ' enabled after a successful extraction.
                               blnF9 = 範囲.Fkey(9)
                               subキー(範囲, Keys.F9)
                             End Sub),
      手順(Function() fncメッセージ() IsNot Nothing, Sub() fncボタン(fncメッセージ(), "OK").PerformClick()),
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub()
                                                     lst2 = fncRows()
                                                     subキー(画面(Of FrmMT5051_抽出表示)(), Keys.F1)
                                                   End Sub),
      手順(AddressOf 範囲表示, Sub() subキー(範囲, Keys.F1)))
    Assert.Equal({"1-20261201-101-300", "1-20261201-101-250", "1-20261201-101-500", "1-20261202-102-330",
                  "2-20261201-201-800", "2-20261202-202-800", "2-20261202-203-250"}, lst1)
    Assert.True(blnF9)
    ' A repeat with F9 must give the same rows in the same order as the first F12.
    Assert.Equal(lst1, lst2)
  End Sub

  '**** 顧客選択：3 人の一覧から選んだ顧客の明細だけ ****
  <Fact>
  Public Sub 顧客選択で選んだ顧客の明細だけを表示する()
    subリセット()
    Dim lst選択 As New List(Of String)
    Dim lst顧客 As New List(Of Long)
    Dim strSel As String = ""
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub()
                               sub期間("2026/12/01", "2026/12/03")
                               範囲.rbn1_1.Checked = True
                               subキー(範囲, Keys.F12)
                             End Sub),
      手順(Function() 表示中(Of FrmMT5051_選択)(), Sub()
                                               Dim dgv As DataGridView = 画面(Of FrmMT5051_選択)().dgvSELECT
                                               lst選択 = dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & " " & r.Cells(1).Value)).ToList
                                               ' Selecting grid row 1, the second customer, should
                                               ' leave only that customer's rows, so every KYAKU
                                               ' value below is the same.
                                               dgv.CurrentCell = dgv.Rows(1).Cells(0)
                                               subキー(画面(Of FrmMT5051_選択)(), Keys.F12)
                                             End Sub),
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub()
                                                     lst顧客 = gdtbMain_Disp.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("KYAKU"))).ToList
                                                     strSel = 画面(Of FrmMT5051_抽出表示)().lblSELECTCD.Text & " " & 画面(Of FrmMT5051_抽出表示)().lblSELECTNM.Text
                                                     subキー(画面(Of FrmMT5051_抽出表示)(), Keys.F1)
                                                   End Sub),
      手順(AddressOf 範囲表示, Sub()
                               ' Narrowing the customer range to one code leads straight back to
                               ' the extraction display without a selection step, and that
                               ' customer is shown in the selection labels.
                               sub入力(範囲.txt得意先From, "1001")
                               sub入力(範囲.txt得意先To, "1001")
                               subキー(範囲, Keys.F12)
                             End Sub),
      手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub()
                                                     strSel &= "/" & 画面(Of FrmMT5051_抽出表示)().lblSELECTCD.Text & " " & 画面(Of FrmMT5051_抽出表示)().lblSELECTNM.Text
                                                     subキー(画面(Of FrmMT5051_抽出表示)(), Keys.F1)
                                                   End Sub),
      手順(AddressOf 範囲表示, Sub() subキー(範囲, Keys.F1)))
    Assert.Equal({"1001 青木様", "1002 井上様", "1003 上田様"}, lst選択)
    Assert.Equal({1002L, 1002L, 1002L}, lst顧客)
    '顧客が 1 人だけなら一覧を出さず、その顧客を選択欄に出す
    Assert.Equal("1002 井上様/1001 青木様", strSel)
    '行のない一覧では F12 でも選ばず、開いたまま
    Dim blnOpen As Boolean = False
    ' Clone copies the customer table's columns but not its rows, which gives the selection form
    ' an empty list.
    gFrm選択.gdtbTable = gdtbMain_Kyaku.Clone
    sub自動実行(Sub() gFrm選択.ShowDialog(),
      手順(Function() 表示中(Of FrmMT5051_選択)(), Sub() subキー(gFrm選択, Keys.F12)),
      手順(Function() True, Sub()
                              blnOpen = gFrm選択.Visible
                              subキー(gFrm選択, Keys.F1)
                            End Sub))
    Assert.True(blnOpen)
  End Sub

  '**** 該当なし：メッセージ 15、F9 は無効のまま ****
  <Fact>
  Public Sub 該当する明細がなければメッセージ15()
    subリセット()
    Dim strMsg As String = ""
    ' Starts as True so the later False assertion proves the range screen reported F9 as disabled.
    Dim blnF9 As Boolean = True
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub()
                               sub期間("2025/01/01", "2025/01/31")
                               subキー(範囲, Keys.F12)
                             End Sub),
      手順(Function() fncメッセージ() IsNot Nothing, Sub()
                                                    ' The message text is taken from gobjCommDB before
                                                    ' the box is closed.
                                                    strMsg = gobjCommDB.mstrMsg_1
                                                    fncメッセージ().Close()
                                                  End Sub),
      手順(AddressOf 範囲表示, Sub()
                               blnF9 = 範囲.Fkey(9)
                               subキー(範囲, Keys.F1)
                             End Sub))
    Assert.Equal("該当するデータがありません。", strMsg)
    Assert.False(blnF9)
  End Sub

  '**** 読込中の中止（F3）：結果を出さず範囲画面へ戻る（明細表をロックして読込を止めておく） ****
  <Fact>
  Public Sub 読込中にF3で中止する()
    subリセット()
    Dim blnResult As Boolean = False
    Dim blnCancel As Boolean = False
    ' The test keeps its own connection open across the steps, so the lock it takes stays held
    ' while the program tries to read.
    Using cnn As New Npgsql.NpgsqlConnection()
      sub自動実行(Sub() Application.Run(New mFrmMT5051),
        手順(AddressOf 範囲表示, Sub()
                                 cnn.ConnectionString = gobjCommDB.Xml初期設定.Xmlオラクル
                                 cnn.Open()
                                 ' The transaction is not committed, and an ACCESS EXCLUSIVE lock
                                 ' blocks every read of T_URIAGE, so the program's fetch waits and
                                 ' its monitor form stays up until F3 is pressed.
                                 Using cmd As New Npgsql.NpgsqlCommand("BEGIN; LOCK TABLE T_URIAGE IN ACCESS EXCLUSIVE MODE;", cnn)
                                   cmd.ExecuteNonQuery()
                                 End Using
                                 sub入力(範囲.txt日付From, "2026/12/01")
                                 sub入力(範囲.txt日付To, "2026/12/03")
                                 subキー(範囲, Keys.F12)
                                 ' These two values are read only after F12's handling has
                                 ' returned, once the cancel has happened; the third step waits on
                                 ' blnCancel for the same reason.
                                 blnResult = 表示中(Of FrmMT5051_抽出表示)()
                                 blnCancel = gFrmモニター明細.gblnCancel
                               End Sub),
        手順(Function() 表示中(Of mFrmモニター明細)(), Sub()
                                                   ' The pause gives the blocked fetch time to start
                                                   ' before it is cancelled.
                                                   Threading.Thread.Sleep(500)
                                                   subキー(画面(Of mFrmモニター明細)(), Keys.F3)
                                                 End Sub),
        手順(Function() 範囲表示() And blnCancel, Sub()
                                                  cnn.Close()
                                                  subキー(範囲, Keys.F1)
                                                End Sub))
    End Using
    Assert.True(blnCancel)
    Assert.False(blnResult)
    ' An empty gdtbMain shows that nothing was loaded after the cancel.
    Assert.Equal(0, gdtbMain.Rows.Count)
  End Sub

  '**** 抽出条件：各項目の範囲が明細取得の条件になる（レジ・カラー・サイズ・季節は別番号の組） ****
  <Fact>
  Public Sub 各項目の範囲で明細を絞り込む()
    subリセット()
    ' One item is given a colour and another a size, so the colour and size ranges each have rows
    ' to match.
    subSQL("UPDATE T_URIAGE SET COLOR = 12 WHERE JAN = 4901000000035; UPDATE T_URIAGE SET SIZE = 2 WHERE JAN = 4901000000042;")
    Dim 件数 As New Dictionary(Of String, Integer)
    ' Each case holds the name used as a count key, the item index used for gudt項目Data and the
    ' text box arrays, and the From and To values.
    Dim cases As New List(Of Object()) From {
      New Object() {"店舗", 1, 2L, 2L}, New Object() {"部門", 6, 20L, 20L}, New Object() {"仕入先", 7, 200L, 200L},
      New Object() {"メーカー", 8, 7L, 7L}, New Object() {"商品", 9, 4901000000011L, 4901000000011L},
      New Object() {"得意先", 10, 1003L, 1003L}, New Object() {"レジ", 15, 2L, 2L}, New Object() {"カラー", 17, 12L, 12L},
      New Object() {"サイズ", 18, 2L, 2L}, New Object() {"季節", 19, 2L, 2L}}
    Dim lst手順 As New List(Of 操作)
    For Each c As Object() In cases
      ' The lambdas capture cs, so each case's steps keep their own values.
      Dim cs As Object() = c
      lst手順.Add(手順(AddressOf 範囲表示, Sub()
                                            ' F3 resets the range screen, so the previous case's
                                            ' range does not carry over.
                                            subキー(範囲, Keys.F3)
                                            ' Both flags on this item's definition entry are set
                                            ' to 1 before its range is typed in.
                                            With gudt項目Data(CInt(cs(1)))
                                              .mintFlag = 1
                                              .mintToTxtFlag = 1
                                            End With
                                            Dim txt() As TextBox = fnc欄(CInt(cs(1)))
                                            sub期間("2026/12/01", "2026/12/03")
                                            sub入力(txt(0), CStr(cs(2)))
                                            sub入力(txt(1), CStr(cs(3)))
                                            subキー(範囲, Keys.F12)
                                          End Sub))
      lst手順.Add(手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub()
                                                               件数(CStr(cs(0))) = gdtbMain.Rows.Count
                                                               subキー(画面(Of FrmMT5051_抽出表示)(), Keys.F1)
                                                             End Sub))
    Next
    lst手順.Add(手順(AddressOf 範囲表示, Sub() subキー(範囲, Keys.F1)))
    sub自動実行(Sub() Application.Run(New mFrmMT5051), lst手順.ToArray)
    Assert.Equal(5, 件数("店舗"))
    Assert.Equal(5, 件数("部門"))
    Assert.Equal(5, 件数("仕入先"))
    Assert.Equal(5, 件数("メーカー"))
    Assert.Equal(3, 件数("商品"))
    Assert.Equal(2, 件数("得意先"))
    Assert.Equal(3, 件数("レジ"))
    Assert.Equal(2, 件数("カラー"))
    Assert.Equal(3, 件数("サイズ"))
    Assert.Equal(5, 件数("季節"))
  End Sub

  ''' <summary>
  ''' The From and To box arrays are private fields, so they are read by reflection, and index i
  ''' picks this item's pair.
  ''' </summary>
  Private Shared Function fnc欄(ByVal i As Integer) As TextBox()
    Dim fi = GetType(Frmプリント範囲.mFrmプリント範囲).GetField("mtxtFrom", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
    Dim ti = GetType(Frmプリント範囲.mFrmプリント範囲).GetField("mtxtTo", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
    Return {CType(fi.GetValue(範囲), TextBox())(i), CType(ti.GetValue(範囲), TextBox())(i)}
  End Function

End Class
