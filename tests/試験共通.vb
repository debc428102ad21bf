Imports System.IO
Imports System.Reflection
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'****************************************************************************
'* テスト共通：テスト用データベース・共通変数の作り直し・画面の自動操作
'****************************************************************************
Public Module 試験共通

  ''' <summary>
  ''' Folder of the running test host; the database script, the settings read through clsCommDB and
  ''' the screen definition file are all found from here.
  ''' </summary>
  Public ReadOnly gstrBin As String = Application.StartupPath
  Private mblnDB As Boolean
  Private mstrConn As String

  '**** テスト用データベース（mt5051_test）へ向け、テストデータを入れ直す ****
  Public Sub subテストデータ()
    ' Only the first call reads the settings; later calls reuse the stored connection string and
    ' just reload the data.
    If Not mblnDB Then
      Dim obj As New clsCommDB With {.mstrPATH = gstrBin}
      obj.pfc共通開始(Nothing)
      ' Points the connection string at mt5051_test; this works only if the stored string contains
      ' exactly "Database=mt5051;".
      obj.Xml初期設定.Xmlオラクル = obj.Xml初期設定.Xmlオラクル.Replace("Database=mt5051;", "Database=mt5051_test;")
      obj.Xml初期設定.XmlPDF_PATH = "/tmp"
      obj.psb共通終了()
      mstrConn = obj.Xml初期設定.Xmlオラクル
      mblnDB = True
    End If
    ' The whole script runs as one command on every call, so each test starts from the same rows.
    subSQL(File.ReadAllText(Path.Combine(gstrBin, "testdata.sql")))
  End Sub

  ''' <summary>
  ''' Runs SQL without parameters on a new connection. It relies on subテストデータ having filled mstrConn
  ''' first.
  ''' </summary>
  Public Sub subSQL(ByVal strSQL As String)
    Using cnn As New NpgsqlConnection(mstrConn)
      cnn.Open()
      Using cmd As New NpgsqlCommand(strSQL, cnn)
        cmd.ExecuteNonQuery()
      End Using
    End Using
  End Sub

  '**** 共通変数を起動前の状態へ ****
  Public Sub subリセット()
    subテストデータ()
    ' Sets shared fields by name through reflection; a misspelt name makes GetField return Nothing
    ' and the call fail.
    For Each strNm As String In {"gdtbMain", "gdtbMain_Disp", "gdtbMain_Syohn", "gdtbMain_Kyaku", "gdtbKyaku_Sub", "gdtbSyohn_Sub",
                                 "gdtbTenpo", "gdtbSiire", "gdtbBumon", "gdtbTanto", "gdtbsname"}
      GetType(ModMT5051_Main).GetField(strNm).SetValue(Nothing, New DataTable)
    Next
    ' Replaces every shared object and form with a new one, so state left by an earlier test does
    ' not carry over.
    gobjCommDB = New clsCommDB
    gobjTenpo = New clsMaster("M_TENPO") : gobjDbnri = New clsMaster("M_DBNRI") : gobjBunri = New clsMaster("M_BUNRI")
    gobjBumon = New clsMaster("M_BUMON") : gobjTanto = New clsMaster("M_TANTO") : gobjSiire = New clsMaster("M_SIIRE")
    gobjMaker = New clsMaster("M_MAKER") : gobjClass = New clsMaster("M_CLASS") : gobjRegmf = New clsMaster("M_REGMF")
    gobjSname = New clsSname : gobjSystm = New clsSystm
    gFrmプリント範囲 = New Frmプリント範囲.mFrmプリント範囲
    gFrmモニター明細 = New mFrmモニター明細
    gFrmMs_Get = New mFrmMs_Get
    gFrm選択 = New FrmMT5051_選択
    mcnnMate = New NpgsqlConnection
    ' ReDim without Preserve clears the arrays; the upper bounds 23, 5, 2, 3 and 4 give 24, 6, 3,
    ' 4 and 5 elements.
    ReDim gudt項目Data(23), gudtCommandData(5), gudtチェックボックス項目Data(2), gudtラジオボックス項目Data(3), gudt帳票ヘッダー項目Data(4)
  End Sub

  '**** 画面定義ファイルを差し替える（Nothing で削除） ****
  Public Sub sub画面定義(ByVal strXml As String)
    Dim strFile As String = Path.Combine(gstrBin, "INI", "MT5051_売上履歴問合せ.xml")
    If strXml Is Nothing Then
      ' File.Delete does not fail when the file is already absent.
      File.Delete(strFile)
    Else
      File.WriteAllText(strFile, strXml, Text.Encoding.GetEncoding("Shift_JIS"))
    End If
  End Sub

  '**** 自動操作：条件が満たされたら操作を行う（操作はメッセージループから実行） ****
  Public Class 操作
    ''' <summary>
    ''' 条件 is polled by the timer; 処理 runs once, after 条件 first returns True.
    ''' </summary>
    Public 条件 As Func(Of Boolean)
    Public 処理 As Action
  End Class

  Public Function 手順(ByVal 条件 As Func(Of Boolean), ByVal 処理 As Action) As 操作
    Return New 操作 With {.条件 = 条件, .処理 = 処理}
  End Function

  '**** 起動処理を実行し、その間に手順を順に行う。手順が残れば失敗 ****
  Public Sub sub自動実行(ByVal 起動 As Action, ParamArray 手順一覧() As 操作)
    Dim intStep As Integer = 0
    Dim exErr As Exception = Nothing
    ' A hidden control with a created handle lets BeginInvoke post 処理 to the UI thread, so it runs
    ' from the message loop and not inside Tick.
    Dim ctl As New Control
    ctl.CreateControl()
    ' After 60 seconds, or once a step has thrown, every open form is closed so that the
    ' Application.Run inside 起動 can return.
    Dim dtLimit As DateTime = Now.AddSeconds(60)
    Dim tmr As New Timer With {.Interval = 100}
    AddHandler tmr.Tick,
      Sub()
        If Now > dtLimit Or exErr IsNot Nothing Then
          ' The forms are copied to a list first, so closing them does not change the collection
          ' being looped over.
          For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            frm.Close()
          Next
          Exit Sub
        End If
        If intStep >= 手順一覧.Length Then Exit Sub
        Dim op As 操作 = 手順一覧(intStep)
        Try
          ' A condition that throws counts as not yet met and is tried again on the next tick.
          If Not op.条件() Then Exit Sub
        Catch ex As Exception
          Exit Sub
        End Try
        ' The step advances before 処理 is posted, so a tick that comes before 処理 runs cannot post
        ' it a second time.
        intStep += 1
        ctl.BeginInvoke(Sub()
                          Try
                            op.処理()
                          Catch ex As Exception
                            exErr = ex
                          End Try
                        End Sub)
      End Sub
    tmr.Start()
    Try
      起動()
    Finally
      tmr.Stop()
      ' DoEvents runs any posted calls still waiting in the queue after the loop in 起動 has ended.
      Application.DoEvents()
    End Try
    If exErr IsNot Nothing Then Throw New Exception("手順 " & intStep & " で失敗", exErr)
    ' For example, with 3 steps where only 2 conditions were met, this fails with "手順 2 / 3".
    Assert.True(intStep = 手順一覧.Length, "手順 " & intStep & " / " & 手順一覧.Length & " で止まった")
  End Sub

  '**** 表示中の画面 ****
  Public Function 画面(Of T As Form)() As T
    Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
  End Function

  Public Function 表示中(Of T As Form)() As Boolean
    Return 画面(Of T)() IsNot Nothing
  End Function

  '**** 範囲画面だけが表示中（ほかの画面・メッセージなし） ****
  Public Function 範囲表示() As Boolean
    ' The count of 2 allows exactly one other visible form besides the range screen.
    Return 表示中(Of Frmプリント範囲.mFrmプリント範囲)() AndAlso Application.OpenForms.Cast(Of Form).Count(Function(f) f.Visible) = 2
  End Function

  '**** メッセージボックス（Mono の MsgBox 画面） ****
  Public Function fncメッセージ() As Form
    Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible And f.GetType.Name.Contains("MessageBox"))
  End Function

  '**** 画面の KeyDown 処理へキーを渡す ****
  Public Sub subキー(ByVal frm As Form, ByVal key As Keys)
    ' Calls the first non-public instance method whose name ends in _KeyDown, with the form as
    ' sender; First throws if there is none.
    Dim mi As MethodInfo = frm.GetType.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic).First(Function(m) m.Name.EndsWith("_KeyDown"))
    mi.Invoke(frm, {frm, New KeyEventArgs(key)})
  End Sub

  '**** 外部コマンド（標準出力を返す） ****
  Public Function fncコマンド(ByVal strCmd As String, ByVal strArgs As String) As String
    Using prc As Process = Process.Start(New ProcessStartInfo(strCmd, strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True})
      ' Reads all output before WaitForExit, so a full pipe cannot block the child process.
      Dim strOut As String = prc.StandardOutput.ReadToEnd()
      prc.WaitForExit()
      Return strOut.Trim
    End Using
  End Function

  '**** 非公開メンバーの呼出し ****
  Public Function fnc呼出(ByVal obj As Object, ByVal strName As String, ParamArray args() As Object) As Object
    ' Looks the method up by name only; an overloaded name makes GetMethod throw.
    Return obj.GetType.GetMethod(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
  End Function

  '**** 範囲画面の入力（入力して欄を出る） ****
  Public Sub sub入力(ByVal txt As TextBox, ByVal strText As String)
    txt.Focus()
    txt.Text = strText
    ' IndexOf gives -1 for the array that does not hold the box. So mtxtFrom(i) gives i + (-1) + 1
    ' = i, and mtxtTo(2) gives -1 + 2 + 1 = 2.
    fnc呼出(gFrmプリント範囲, "subTxt_Leave", Array.IndexOf(CType(GetType(Frmプリント範囲.mFrmプリント範囲).GetField("mtxtFrom", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(gFrmプリント範囲), Object()), txt) _
      + Array.IndexOf(CType(GetType(Frmプリント範囲.mFrmプリント範囲).GetField("mtxtTo", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(gFrmプリント範囲), Object()), txt) + 1)
  End Sub

End Module
