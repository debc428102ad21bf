Imports System.IO

'****************************************************************************
'* 起動・終了・共通オブジェクト
'****************************************************************************
Public Class 起動テスト

  '**** 起動：定義ファイル作成・ヘッダー・キー、F1 で終了し担当者を書き戻す ****
  <Fact>
  Public Sub 起動して範囲画面を表示しF1で終了する()
    subリセット()
    ' With no definition file, the program must create one at start; this is checked afterwards.
    sub画面定義(Nothing)
    Dim strHead(11) As String
    Dim blnF5 As Boolean = True
    sub自動実行(Sub() Application.Run(New mFrmMT5051),
      手順(Function() 表示中(Of Frmプリント範囲.mFrmプリント範囲)(),
        Sub()
          ' The headers are copied before F1 closes the screen, so they can be checked after
          ' Application.Run returns.
          strHead = CType(gFrmプリント範囲.CntHP.mcntHP_NAME.Clone, String())
          blnF5 = gFrmプリント範囲.CntFP.mcntFPintF_FUNC(5)
          ' Set so that the write-back on F1 can be checked: 123 is stored as "00123".
          gFrmプリント範囲.glngIni担当者 = 123
          subキー(gFrmプリント範囲, Keys.F1)
        End Sub))
    Assert.Equal("売上明細問合せ", strHead(0))
    Assert.Equal("00001", strHead(8))
    Assert.Equal("1", strHead(4))
    Assert.False(blnF5)
    Assert.True(File.Exists(Path.Combine(gstrBin, "INI", "MT5051_売上履歴問合せ.xml")))
    Dim obj As New clsCommDB With {.mstrPATH = gstrBin}
    obj.pfc共通開始(Nothing)
    Assert.Equal("00123", obj.Xml初期設定.Xml担当者)
    ' Puts back "00001", so later tests see the original operator.
    obj.Xml初期設定.Xml担当者 = "00001"
    obj.psb共通終了()
  End Sub

  '**** 壊れた定義ファイル：メッセージを出してプログラムが終わる（別プロセスで起動） ****
  <Fact>
  Public Sub 壊れた定義ファイルはメッセージを出して終了する()
    subリセット()
    sub画面定義("<XmlData><Xml名称>壊れ")
    Try
      ' Runs in a separate mono process, because on this error the program ends itself.
      Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(gstrBin, "MT5051.exe") & """") With {.UseShellExecute = False}
      Using prc As Process = Process.Start(psi)
        Dim strWin As String = ""
        fnc待つ(Function()
                 ' strWin holds the visible window ids of that process, one per line; it is empty
                 ' until the message appears.
                 strWin = fncコマンド("xdotool", "search --pid " & prc.Id & " --onlyvisible --name .")
                 Return strWin <> ""
               End Function)
        Assert.False(prc.HasExited)
        Assert.NotEqual("", strWin)
        ' Presses Return on the first window id to dismiss the message.
        fncコマンド("xdotool", "key --window " & strWin.Split(CChar(vbLf))(0) & " Return")
        Assert.True(prc.WaitForExit(20000))
        Assert.Equal(0, prc.ExitCode)
      End Using
      ' The broken file must be left unchanged.
      Assert.Equal("<XmlData><Xml名称>壊れ", File.ReadAllText(Path.Combine(gstrBin, "INI", "MT5051_売上履歴問合せ.xml"), Text.Encoding.GetEncoding("Shift_JIS")))
    Finally
      ' Deleted in Finally, so the broken file cannot affect other tests.
      sub画面定義(Nothing)
    End Try
  End Sub

  '**** X のキーだけの操作（別プロセス、ウィンドウマネージャーなしと twm）：F7 の保存ダイアログと帳票画面が ****
  '**** 閉じた後も F1 が抽出表示に届き、次の F1 で終了する ****
  <Fact>
  Public Sub ダイアログを閉じた後もキーが画面に届く()
    ' True if any visible window, searched to depth 2, has a title starting with strName.
    Dim fnc画面 = Function(strName As String) fncコマンド("xdotool", "search --onlyvisible --maxdepth 2 --name .").Split(CChar(vbLf)) _
                    .Any(Function(strWin) fncコマンド("xdotool", "getwindowname " & strWin).StartsWith(strName))
    ' Keys are separated by spaces; a token starting with "=" is typed as text, and any other
    ' token is sent as a key name. There is a 300 ms pause after each.
    Dim sub打鍵 = Sub(strKeys As String)
                   For Each strKey As String In strKeys.Split(" "c)
                     fncコマンド("xdotool", If(strKey.StartsWith("="), "type " & strKey.Substring(1), "key " & strKey))
                     Threading.Thread.Sleep(300)
                   Next
                 End Sub
    ' The first pass runs with no window manager and the second with twm.
    For Each blnWM As Boolean In {False, True}
      subリセット()
      sub画面定義(Nothing)
      Dim strDir As String = Path.Combine(Path.GetTempPath, "mt5051_keys")
      ' Empties the output folder, so that exactly one PDF shows that the save worked.
      If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
      Dim obj As New clsCommDB With {.mstrPATH = gstrBin}
      obj.pfc共通開始(Nothing)
      obj.Xml初期設定.XmlPDF_PATH = strDir
      obj.psb共通終了()
      Dim prcWM As Process = If(blnWM, Process.Start(New ProcessStartInfo("twm") With {.UseShellExecute = False}), Nothing)
      Using prc As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(gstrBin, "MT5051.exe") & """") With {.UseShellExecute = False})
        Try
          Dim strMode As String = If(blnWM, "twm：", "なし：")
          Assert.True(fnc待つ(Function() fnc画面("MT5051")), strMode & "範囲画面")
          fncコマンド("xdotool", "mousemove 640 512")
          ' Each range field is selected and overwritten, Tab moves to the next field, and F12
          ' extracts.
          sub打鍵("ctrl+a =1 Tab ctrl+a =2 Tab Tab Tab ctrl+a =2026/12/01 Tab ctrl+a =2026/12/03 Tab F12")
          Assert.True(fnc待つ(Function() fnc画面("FrmMT5051_")), strMode & "F12 で抽出表示")
          sub打鍵("F7")
          Assert.True(fnc待つ(Function() fnc画面("売上明細問合せＰＤＦ書出し")), strMode & "F7 で保存ダイアログ")
          sub打鍵("Return")
          Assert.True(fnc待つ(Function() Directory.Exists(strDir) AndAlso Directory.GetFiles(strDir, "*.PDF").Length = 1), strMode & "保存で PDF")
          Threading.Thread.Sleep(2000)
          sub打鍵("F1")
          Assert.True(fnc待つ(Function() Not fnc画面("FrmMT5051_")), strMode & "ダイアログの後の F1 で抽出表示を閉じる")
          sub打鍵("F1")
          Assert.True(prc.WaitForExit(20000), strMode & "F1 で終了")
          Assert.Equal(0, prc.ExitCode)
        Finally
          ' Kills leftover processes in Finally, so the next pass or test starts without them.
          If Not prc.HasExited Then prc.Kill()
          If prcWM IsNot Nothing Then prcWM.Kill()
        End Try
      End Using
    Next
  End Sub

  '**** 共通オブジェクト：メッセージ・CSV 書込（Shift_JIS・新規と追加）・設定の書戻し ****
  <Fact>
  Public Sub 共通オブジェクトの規則()
    ' Reloads only the data, since this test uses only its own clsCommDB.
    subテストデータ()
    Dim obj As New clsCommDB With {.mstrPATH = gstrBin}
    Assert.True(obj.pfc共通開始(Nothing))
    Assert.True(obj.pfcDBOpen())
    Assert.True(obj.FncGET_MSG(27, 27))
    Assert.Equal("ＣＳＶファイルを書込みました。", obj.mstrMsg_1)
    ' A message number with no entry returns False.
    Assert.False(obj.FncGET_MSG(999, 999))
    obj.pfcGetRrinrSEQ_999()
    Dim intSeq As Integer = obj.mintPrintSEQ_999
    obj.pfcGetRrinrSEQ_999()
    ' Two calls in a row raise the sequence by exactly one.
    Assert.Equal(intSeq + 1, obj.mintPrintSEQ_999)

    obj.mstrCSV_Write_File_Name = Path.Combine(Path.GetTempPath, "mt5051_common.csv")
    Assert.True(obj.pfcCSV_Write_Item("MT5051", False, "売上,1"))
    Assert.True(obj.pfcCSV_Write_Item("MT5051", True, "返品,2"))
    Assert.True(obj.pfcCSV_Write_Item("MT5051", False, "店舗,3"))
    Assert.True(obj.pfcCSV_Write_Item("MT5051", True, "部門,4"))
    Dim bytes() As Byte = File.ReadAllBytes(obj.mstrCSV_Write_File_Name)
    Assert.Equal("店舗,3" & vbCrLf & "部門,4" & vbCrLf, Text.Encoding.GetEncoding("Shift_JIS").GetString(bytes))
    ' Checks the raw first byte, so the file must be Shift_JIS with no BOM.
    Assert.Equal(&H93, CInt(bytes(0)))
    obj.mstrCSV_Write_File_Name = "/proc/mt5051/x.csv"
    ' The folder cannot be created under /proc, so the write reports False.
    Assert.False(obj.pfcCSV_Write_Item("MT5051", False, "x"))

    obj.Xml初期設定.XmlCSV_WRITE_PATHLast = "/tmp/csv_last"
    ' psb共通終了 writes the setting back; a new instance reads it again to confirm.
    obj.psb共通終了()
    Dim obj2 As New clsCommDB With {.mstrPATH = gstrBin}
    obj2.pfc共通開始(Nothing)
    Assert.Equal("/tmp/csv_last", obj2.Xml初期設定.XmlCSV_WRITE_PATHLast)
    obj.mcnnMate.Close()
  End Sub

  '**** 条件が満ちるまで待つ（200ms 毎、20 秒まで） ****
  Private Shared Function fnc待つ(ByVal fnc As Func(Of Boolean)) As Boolean
    ' 100 tries every 200 ms give at most 20 seconds; it returns True as soon as the condition
    ' holds.
    For i As Integer = 1 To 100
      If fnc() Then Return True
      Threading.Thread.Sleep(200)
    Next
    Return False
  End Function

End Class
