Imports System.IO

'****************************************************************************
'* 自由選択（定義フラグ 10・11）：店舗・部門をチェックで選ぶ
'****************************************************************************
Public Class 自由選択テスト

  Private Shared Function 選択画面() As Frmプリント範囲.mFrm自由選択
    Return 画面(Of Frmプリント範囲.mFrm自由選択)()
  End Function

  '**** 選択画面で n 行目だけチェックして F12 ****
  Private Shared Sub subチェック(ByVal intRow As Integer)
    ' The selection grid is bound to a DataTable. Only row intRow gets its 選択 column set to True,
    ' so -1 leaves every row unchecked before F12.
    Dim dtb As DataTable = CType(選択画面().dgvSEL.DataSource, DataTable)
    For i As Integer = 0 To dtb.Rows.Count - 1
      dtb.Rows(i)("選択") = (i = intRow)
    Next
    subキー(選択画面(), Keys.F12)
  End Sub

  <Fact>
  Public Sub 店舗と部門を自由選択で絞り込む()
    subリセット()
    ' The first run uses the default definition and closes at once; the definition file is then
    ' read and edited.
    sub画面定義(Nothing)
    sub自動実行(Sub() Application.Run(New mFrmMT5051), 手順(AddressOf 範囲表示, Sub() subキー(gFrmプリント範囲, Keys.F1)))
    Dim strFile As String = Path.Combine(gstrBin, "INI", "MT5051_売上履歴問合せ.xml")
    Dim strXml As String = File.ReadAllText(strFile, Text.Encoding.GetEncoding("Shift_JIS"))
    ' The two Replace calls change two definition flags from 0001 to 0010 and 0011, turning on
    ' free selection for the store item and for the item marked 006.
    sub画面定義(strXml.Replace("店舗コード*:   ,0001,", "店舗コード*:   ,0010,").Replace(",0001,006,", ",0011,006,"))

    subリセット()
    ' The host form is kept in a variable so the test can call its gFrmプリント範囲_Got method directly.
    Dim host As New mFrmMT5051
    Dim lst店舗 As New List(Of String)
    Dim lst明細 As New List(Of String)
    Dim lst条件 As New List(Of String)
    Dim strMsg As String = ""
    Try
      sub自動実行(Sub() Application.Run(host),
        手順(AddressOf 範囲表示, Sub()
                                 sub入力(gFrmプリント範囲.txt日付From, "2026/12/01")
                                 sub入力(gFrmプリント範囲.txt日付To, "2026/12/03")
                                 ' Index 1 opens free selection for the store item. The test
                                 ' records the list and then checks only the second store.
                                 fnc呼出(gFrmプリント範囲, "sub自由選択_Show", 1)
                               End Sub),
        手順(Function() 選択画面() IsNot Nothing, Sub()
                                                lst店舗 = CType(選択画面().dgvSEL.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(1) & " " & r(2))).ToList
                                                subチェック(1)
                                              End Sub),
        手順(AddressOf 範囲表示, Sub()
                                 ' The host's handler is called with 102, and then free selection
                                 ' is opened for item 6.
                                 host.gFrmプリント範囲_Got(102)
                                 fnc呼出(gFrmプリント範囲, "sub自由選択_Show", 6)
                               End Sub),
        手順(Function() 選択画面() IsNot Nothing, Sub() subチェック(1)),
        手順(AddressOf 範囲表示, Sub() subキー(gFrmプリント範囲, Keys.F12)),
        手順(Function() 表示中(Of FrmMT5051_抽出表示)(), Sub()
                                                       lst明細 = gdtbMain_Disp.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TENPO") & "-" & r("BUMON") & "-" & r("DENP"))).ToList
                                                       Dim rpt As New RptMT5051_Out
                                                       rpt.Run()
                                                       ' After free selection, these condition labels show
                                                       ' 自由選択 instead of a From value.
                                                       For Each strNm As String In {"lbl1", "lbl1From", "lbl4", "lbl4From"}
                                                         lst条件.Add(rpt.Sections("GrpHead").Controls.Find(Function(c) c.Name = strNm).Text.Trim)
                                                       Next
                                                       subキー(画面(Of FrmMT5051_抽出表示)(), Keys.F1)
                                                     End Sub),
        手順(AddressOf 範囲表示, Sub() fnc呼出(gFrmプリント範囲, "sub自由選択_Show", 1)),
        手順(Function() 選択画面() IsNot Nothing, Sub() subチェック(-1)),
        手順(AddressOf 範囲表示, Sub() subキー(gFrmプリント範囲, Keys.F12)),
        手順(Function() fncメッセージ() IsNot Nothing, Sub()
                                                      strMsg = gobjCommDB.mstrMsg_1
                                                      fncメッセージ().Close()
                                                    End Sub),
        手順(AddressOf 範囲表示, Sub() subキー(gFrmプリント範囲, Keys.F1)))
    Finally
      ' The default definition is restored even if a step fails.
      sub画面定義(Nothing)
    End Try
    Assert.Equal({"1 本店", "2 駅前店"}, lst店舗)
    Assert.Equal({"2-20-201", "2-20-202", "2-20-204"}, lst明細)
    Assert.Equal({"店舗コード:", "自由選択", "部門:", "自由選択"}, lst条件)
    Assert.Equal("該当するデータがありません。", strMsg)
  End Sub

End Class
