Imports System.IO

'****************************************************************************
'* プリント範囲：配置・名称・入力チェック・F3 中止・担当者・設定（パスワード）
'****************************************************************************
Public Class 範囲画面テスト

  Private Shared Function 範囲() As Frmプリント範囲.mFrmプリント範囲
    Return gFrmプリント範囲
  End Function

  '**** 定義どおりの配置と初期値 ****
  <Fact>
  Public Sub 定義どおりに項目とグループを配置する()
    subリセット()
    Dim lst As New List(Of String)
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub()
                               ' Each label is recorded as its text and its Top position, which
                               ' checks both the wording and the vertical layout.
                               For Each lbl As Label In {範囲.lbl店舗, 範囲.lbl日付, 範囲.lbl部門, 範囲.lbl仕入先, 範囲.lblメーカー, 範囲.lbl商品, 範囲.lbl得意先}
                                 lst.Add(lbl.Text & "@" & lbl.Top)
                               Next
                               lst.Add(範囲.txt店舗From.Left & "," & 範囲.txt店舗From.Text & "～" & 範囲.txt店舗To.Text)
                               lst.Add(範囲.txt得意先From.Text & "～" & 範囲.txt得意先To.Text)
                               ' True means the From date defaults to today; the second value
                               ' shows whether the large-category box is visible.
                               lst.Add((範囲.txt日付From.Text = Format(Today, "yyyy/MM/dd")) & "," & 範囲.txt大分類From.Visible)
                               lst.Add(範囲.rbn1_3.Text & "," & 範囲.rbn1_3.Checked & "," & 範囲.rbn3_1.Text & "," & 範囲.rbn3_1.Checked)
                               lst.Add(範囲.rbn1_1.Parent.Text & "@" & 範囲.rbn1_1.Parent.Top)
                               subキー(範囲, Keys.F1)
                             End Sub))
    Assert.Equal({"店舗コード*:@110", "対象日付*:@185", "部門*:@215", "仕入先*:@265", "メーカー*:@315", "商品*:@365", "得意先*:@415",
                  "220,0～99999", "1～9999999999999", "True,False", "選択なし,True,売上順,True", "選択タイプ@465"}, lst)
  End Sub

  '**** 入力チェック：名称・範囲外・日付・From＞To、エラー中の F12 はメッセージ 17、F3 で初期値 ****
  <Fact>
  Public Sub 入力チェックとF3中止()
    subリセット()
    Dim lst As New List(Of String)
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub()
                               ' A registered store code fills in its name with no error; the
                               ' unregistered code 7 clears the name but still sets no error flag.
                               sub入力(範囲.txt店舗From, "2")
                               lst.Add(範囲.lbl店舗NmFrom.Text & "," & 範囲.mblnERR_On)
                               sub入力(範囲.txt店舗To, "7")
                               lst.Add(範囲.lbl店舗NmTo.Text & "," & 範囲.mblnERR_On)
                               ' 10000 is outside 0 to 9999, so the range message appears, the
                               ' error flag is set and the box turns pink.
                               sub入力(範囲.txt部門To, "10000")
                               lst.Add(範囲.CntFP.mcntFPstrMsg & "," & 範囲.mblnERR_On & "," & (範囲.txt部門To.BackColor = Color.Pink))
                               ' While an error is present, F12 shows the input error message
                               ' instead of extracting.
                               subキー(範囲, Keys.F12)
                               lst.Add(範囲.CntFP.mcntFPstrMsg)
                               ' Entering a valid value clears the error flag.
                               sub入力(範囲.txt部門To, "20")
                               lst.Add(CStr(範囲.mblnERR_On))
                               sub入力(範囲.txt日付From, "2026/02/30")
                               lst.Add(範囲.CntFP.mcntFPstrMsg)
                               sub入力(範囲.txt日付From, "2026/12/05")
                               sub入力(範囲.txt日付To, "2026/12/04")
                               lst.Add(範囲.CntFP.mcntFPstrMsg)
                               sub入力(範囲.txt商品From, "12a")
                               lst.Add(範囲.CntFP.mcntFPstrMsg)
                               ' F3 restores the initial values and clears the name, the error
                               ' flag and the pink background.
                               subキー(範囲, Keys.F3)
                               lst.Add(範囲.txt店舗From.Text & "," & 範囲.lbl店舗NmFrom.Text & "," & 範囲.txt部門To.Text & "," & 範囲.mblnERR_On & "," & (範囲.txt商品From.BackColor = Color.Pink))
                               subキー(範囲, Keys.F1)
                             End Sub))
    Assert.Equal({"駅前店,False", ",False", "部門 0～9999 の範囲で入力してください。,True,True", "入力エラーがあります。確認してください。",
                  "False", "対象日付 日付が正しくありません。", "対象日付 開始が終了を超えています。", "商品 数字を入力してください。",
                  "0,,9999,False,False"}, lst)
  End Sub

  '**** パスワード画面（担当者・設定）が出たら番号を入れて OK ****
  Private Function 手順パスワード(ByVal strPW As String) As 操作
    ' Builds a step that waits for the password form, enters strPW and clicks the form's accept
    ' button.
    Return 手順(Function() 表示中(Of mFrmPassWord)(), Sub()
                                                      画面(Of mFrmPassWord)().txtPassWord.Text = strPW
                                                      画面(Of mFrmPassWord)().AcceptButton.PerformClick()
                                                    End Sub)
  End Function

  '**** Shift+F1 担当者：マスターにあるコードだけ変更し、終了時に保存 ****
  <Fact>
  Public Sub 担当者を変更して終了時に保存する()
    subリセット()
    Dim lst As New List(Of String)
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub() subキー(範囲, Keys.F1 Or Keys.Shift)),
      手順パスワード("999"),
      手順(AddressOf 範囲表示, Sub()
                               lst.Add(範囲.CntHP.mcntHP_NAME(8) & "," & 範囲.CntFP.mcntFPstrMsg)
                               subキー(範囲, Keys.F1 Or Keys.Shift)
                             End Sub),
      手順パスワード("123"),
      手順(AddressOf 範囲表示, Sub()
                               lst.Add(範囲.CntHP.mcntHP_NAME(8))
                               subキー(範囲, Keys.F1)
                             End Sub))
    ' The settings file is reopened after the program closes, to check that the new person code
    ' was saved. It is then reset and saved again, so later tests start from the same value.
    Dim obj As New clsCommDB With {.mstrPATH = gstrBin}
    obj.pfc共通開始(Nothing)
    lst.Add(obj.Xml初期設定.Xml担当者)
    obj.Xml初期設定.Xml担当者 = "00001"
    obj.psb共通終了()
    Assert.Equal({"00001,担当者 999 は登録されていません。", "00123", "00123"}, lst)
  End Sub

  '**** Shift+F5 設定：違うパスワードは閉じる、設定ファイルの番号なら F1 まで開く ****
  <Fact>
  Public Sub 設定画面はパスワードが合うときだけ開く()
    subリセット()
    Dim lst As New List(Of String)
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(AddressOf 範囲表示, Sub() subキー(範囲, Keys.F5 Or Keys.Shift)),
      手順パスワード("1234"),
      手順(Function() fncメッセージ() IsNot Nothing, Sub() fncメッセージ().Close()),
      手順(AddressOf 範囲表示, Sub()
                               lst.Add("閉じた")
                               subキー(範囲, Keys.F5 Or Keys.Shift)
                             End Sub),
      手順パスワード("5051"),
      手順(Function() Not 表示中(Of mFrmPassWord)() And 表示中(Of FrmMT5051_設定)(), Sub()
                                                                         ' The pause and DoEvents let the settings form
                                                                         ' finish showing before its visibility is read.
                                                                         Threading.Thread.Sleep(300)
                                                                         Application.DoEvents()
                                                                         lst.Add("開いた " & 表示中(Of FrmMT5051_設定)())
                                                                         subキー(画面(Of FrmMT5051_設定)(), Keys.F1)
                                                                       End Sub),
      手順(AddressOf 範囲表示, Sub() subキー(範囲, Keys.F1)))
    Assert.Equal({"閉じた", "開いた True"}, lst)
  End Sub

End Class
