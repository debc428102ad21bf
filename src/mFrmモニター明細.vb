Imports System.Threading.Tasks
Imports Npgsql

'****************************************************************************
'* モニター明細取得（売上明細を条件で読み、gdtbOutTableM で返す）
'* 表示と同時に別スレッドで読込を始め、中止（F3・ボタン）で gblnCancel = True
'* （Mono は他の画面のモーダル表示中に無効にされた画面の Close を捨てるため DialogResult で閉じる）
'****************************************************************************
Public Class mFrmモニター明細
  Inherits Form

  '**** 条件 ****
  Public Structure udtPara基本
    ''' <summary>
    ''' Turns one numbered condition on; fncSQL作成 checks it at the condition's flag index.
    ''' </summary>
    Public blnWhereFlag As Boolean
    ''' <summary>
    ''' Inclusive BETWEEN bounds, read at the condition's range index, which can differ from its
    ''' flag index.
    ''' </summary>
    Public lngFrom As Long
    Public lngTo As Long
  End Structure
  Public Structure udtPara取得
    ''' <summary>
    ''' Only index 15 is read here: when set, MAKER is added to the selected columns.
    ''' </summary>
    Public blnGetFlag As Boolean
  End Structure

  Public gcnnMate As NpgsqlConnection
  Public gintBaraType As Integer
  Public gintTABLE As Integer
  Public gblnGeT明細 As Boolean
  ''' <summary>
  ''' Also set by a failed read, and that case still closes with OK, so callers must check this
  ''' flag.
  ''' </summary>
  Public gblnCancel As Boolean
  ''' <summary>
  ''' Replaced only when a read finishes without cancel or error; otherwise the previous table
  ''' stays.
  ''' </summary>
  Public gdtbOutTableM As New DataTable
  ''' <summary>
  ''' Indexes 0 to 33; the highest index read is 33, the SIZE range.
  ''' </summary>
  Public gPara基本(33) As udtPara基本
  Public gPara取得M(44) As udtPara取得

  '**** 自由選択（コード一覧） ****
  Public mudtTENPO_SET(), mudtBUMON_SET(), mudtSIIRE_SET(), mudtMAKER_SET(), mudtKISETU_SET() As Integer
  Public mintTENPO_Free_MAX, mintBUMON_Free_MAX, mintSIIRE_Free_MAX, mintMAKER_Free_MAX, mintKISETU_Free_MAX As Integer
  Public mblnTenpoFree, mblnBumonFree, mblnSiireFree, mblnMakerFree, mblnKisetuFree As Boolean

  ''' <summary>
  ''' Not Nothing while a read is pending, so showing the form again before the timer has collected
  ''' it starts no second read.
  ''' </summary>
  Private mTask As Task(Of DataTable)
  ''' <summary>
  ''' Polls on the UI thread, so the result, the message box and DialogResult are handled there, not
  ''' on the worker thread.
  ''' </summary>
  Private WithEvents mTimer As New Timer With {.Interval = 50}
  Private WithEvents cmdCancel As New Button With {.Text = "F3 中止"}
  ''' <summary>
  ''' Kept so subCancel can cancel the running command.
  ''' </summary>
  Private mcmd As NpgsqlCommand

  Public Sub New()
    Me.Text = "明細取得"
    Me.FormBorderStyle = FormBorderStyle.FixedDialog
    Me.StartPosition = FormStartPosition.CenterScreen
    Me.ControlBox = False
    Me.KeyPreview = True
    Me.ClientSize = New Size(300, 90)
    Me.Controls.Add(New Label With {.Text = "売上明細を読み込んでいます…", .Bounds = New Rectangle(20, 15, 260, 24)})
    cmdCancel.SetBounds(110, 50, 80, 28)
    Me.Controls.Add(cmdCancel)
    subPara_new()
  End Sub

  '******************************************************************************
  '*　機能　　：　条件クリア
  '******************************************************************************
  Public Sub subPara_new()
    ' ReDim without Preserve gives fresh arrays, so every flag is False and every bound 0.
    ReDim gPara基本(33)
    ReDim gPara取得M(44)
    ' Bound -1 gives empty arrays rather than Nothing, so a free flag set without codes still
    ' binds an array.
    ReDim mudtTENPO_SET(-1), mudtBUMON_SET(-1), mudtSIIRE_SET(-1), mudtMAKER_SET(-1), mudtKISETU_SET(-1)
    mintTENPO_Free_MAX = 0 : mintBUMON_Free_MAX = 0 : mintSIIRE_Free_MAX = 0 : mintMAKER_Free_MAX = 0 : mintKISETU_Free_MAX = 0
    mblnTenpoFree = False : mblnBumonFree = False : mblnSiireFree = False : mblnMakerFree = False : mblnKisetuFree = False
    gblnCancel = False
  End Sub

  '******************************************************************************
  '*　機能　　：　明細取得 SQL（条件はすべてパラメータ）
  '******************************************************************************
  Public Function fncSQL作成() As NpgsqlCommand
    Dim cmd As New NpgsqlCommand
    Dim strSQL As String = "SELECT S_DATE, TENPO, REGNO, DENP, KUBN, GYO, UTIME, BUMON, JAN, KYAKU, KOSU, TAXKUBN," &
                           " URKIN, URKEI, NEBK, URKINS, URKEIS, NEBKS"
    If gPara取得M(15).blnGetFlag Then strSQL &= ", MAKER"
    strSQL &= " FROM T_URIAGE WHERE KAISYA = @KAISYA"
    ' The company condition is always applied, whatever flags are set.
    cmd.Parameters.AddWithValue("KAISYA", gintIni会社)

    '条件：(列, 指定の番号, 範囲の番号, 自由選択, 一覧)
    Dim lstWhere As New List(Of Object()) From {
      New Object() {"S_DATE", 1, 1, False, Nothing},
      New Object() {"TENPO", 3, 3, mblnTenpoFree, mudtTENPO_SET},
      New Object() {"DBNRI", 4, 4, False, Nothing},
      New Object() {"BUNRI", 5, 5, False, Nothing},
      New Object() {"BUMON", 6, 6, mblnBumonFree, mudtBUMON_SET},
      New Object() {"SIIRE", 7, 7, mblnSiireFree, mudtSIIRE_SET},
      New Object() {"MAKER", 8, 8, mblnMakerFree, mudtMAKER_SET},
      New Object() {"CLASS", 9, 9, False, Nothing},
      New Object() {"JAN", 10, 10, False, Nothing},
      New Object() {"TANTO", 11, 11, False, Nothing},
      New Object() {"KYAKU", 12, 12, False, Nothing},
      New Object() {"REGNO", 20, 15, False, Nothing},
      New Object() {"COLOR", 27, 32, False, Nothing},
      New Object() {"SIZE", 28, 33, False, Nothing},
      New Object() {"KISETU", 29, 30, mblnKisetuFree, mudtKISETU_SET}}

    ' Worked example: with gPara基本(20).blnWhereFlag set and no free choice, the REGNO entry adds
    ' AND REGNO BETWEEN @REGNO_F AND @REGNO_T, bound to gPara基本(15).lngFrom and lngTo; column
    ' names come from the fixed list, values only through parameters.
    For Each w As Object() In lstWhere
      If Not gPara基本(CInt(w(1))).blnWhereFlag Then Continue For
      Dim strCol As String = CStr(w(0))
      ' A free entry binds its whole code array as one Integer array parameter instead of a range.
      If CBool(w(3)) Then
        strSQL &= " AND " & strCol & " = ANY(@" & strCol & "_LIST)"
        cmd.Parameters.AddWithValue(strCol & "_LIST", CType(w(4), Integer()))
      Else
        strSQL &= " AND " & strCol & " BETWEEN @" & strCol & "_F AND @" & strCol & "_T"
        cmd.Parameters.AddWithValue(strCol & "_F", gPara基本(CInt(w(2))).lngFrom)
        cmd.Parameters.AddWithValue(strCol & "_T", gPara基本(CInt(w(2))).lngTo)
      End If
    Next
    cmd.CommandText = strSQL & " ORDER BY S_DATE, TENPO, REGNO, DENP, KUBN, GYO"
    Return cmd
  End Function

  '**** 表示されたら読込開始（終了はタイマーで見る） ****
  Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
    MyBase.OnVisibleChanged(e)
    If Me.Visible And mTask Is Nothing Then
      ' Reset so a cancel from an earlier showing does not discard this read's result.
      gblnCancel = False
      mcmd = fncSQL作成()
      mcmd.Connection = gcnnMate
      ' The lambda captures this local, so the worker uses the command built here.
      Dim cmd As NpgsqlCommand = mcmd
      ' Fill runs on a thread-pool thread; the adapter opens a closed connection and closes it
      ' again afterwards.
      mTask = Task.Run(Function()
                         Dim dtb As New DataTable
                         Using da As New NpgsqlDataAdapter(cmd)
                           da.Fill(dtb)
                         End Using
                         Return dtb
                       End Function)
      mTimer.Start()
    End If
  End Sub

  Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
    ' Still running: check again on the next 50 ms tick.
    If Not mTask.IsCompleted Then Exit Sub
    mTimer.Stop()
    ' A hidden form or a set gblnCancel means the dialog was already cancelled, so the result is
    ' dropped; the timer keeps ticking after close until the task ends.
    If Me.Visible And Not gblnCancel Then
      If mTask.IsFaulted Then
        MsgBox(mTask.Exception.InnerException.Message)
        gblnCancel = True
      Else
        gdtbOutTableM = mTask.Result
      End If
      Me.DialogResult = DialogResult.OK
    End If
    ' Cleared in every completed case, so the next showing starts a new read.
    mTask = Nothing
  End Sub

  '**** 中止 ****
  Private Sub subCancel()
    ' Set first, so a read that finishes later is discarded by mTimer_Tick.
    gblnCancel = True
    Try
      ' Any error from cancelling, for example when no command is running, is ignored and closing
      ' goes on.
      mcmd.Cancel()
    Catch ex As Exception
    End Try
    Me.DialogResult = DialogResult.Cancel
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
    subCancel()
  End Sub

  Private Sub mFrmモニター明細_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
    ' KeyPreview lets F3 reach the form even while the button has focus.
    If e.KeyCode = Keys.F3 Then subCancel()
  End Sub

End Class
