Namespace Frmプリント範囲

  '****************************************************************************
  '* 自由選択（店舗・部門・仕入先・メーカー・季節をチェックで選ぶ）
  '* 一覧はどの名前（mudtTENPO_SET など）からも同じ配列を指す
  '* （繰り返し開くので Mono でも閉じられるよう DialogResult で閉じる）
  '****************************************************************************
  Public Class mFrm自由選択
    Inherits Form

    ''' <summary>
    ''' One list row: whether it is checked, its code and its name. blnTSEL and blnBSEL both return
    ''' blnSEL.
    ''' </summary>
    Public Structure udt選択
      Public blnSEL As Boolean
      Public intCd As Integer
      Public strNM As String
      Public ReadOnly Property blnTSEL As Boolean     '店舗
        Get
          Return blnSEL
        End Get
      End Property
      Public ReadOnly Property blnBSEL As Boolean     '部門
        Get
          Return blnSEL
        End Get
      End Property
    End Structure

    ''' <summary>
    ''' After subList_Set, all five names point to the same array, so checks stored by sub確定 can be
    ''' read through any of them.
    ''' </summary>
    Public mudtTENPO_SET(), mudtBUMON_SET(), mudtSiire_SET(), mudtmaker_SET(), mudtKISETU_SET() As udt選択
    ''' <summary>
    ''' All five counts equal the current list length, and 0 means no list has been set yet.
    ''' </summary>
    Public mintTenpo_Max, mintBumon_Max, mintSiire_Max, mintmaker_Max, mintKisetu_Max As Integer

    ''' <summary>
    ''' Starts empty rather than Nothing, so the first subList_Set can search it.
    ''' </summary>
    Private mudtSET() As udt選択 = {}
    Public dgvSEL As New DataGridView With {.Bounds = New Rectangle(10, 10, 400, 330), .AllowUserToAddRows = False,
      .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoGenerateColumns = True}

    Public Sub New(ByVal strTitle As String)
      Me.Text = strTitle & "選択"
      Me.ClientSize = New Size(420, 390)
      Me.StartPosition = FormStartPosition.CenterScreen
      Me.FormBorderStyle = FormBorderStyle.FixedDialog
      Me.KeyPreview = True
      Dim cmdExit As New Button With {.Text = "F1 戻る", .Bounds = New Rectangle(10, 350, 100, 30)}
      Dim cmdOK As New Button With {.Text = "F12 確定", .Bounds = New Rectangle(310, 350, 100, 30)}
      ' Setting DialogResult closes the modal form without disposing it, so the same form can be
      ' shown again.
      AddHandler cmdExit.Click, Sub() Me.DialogResult = DialogResult.Cancel
      AddHandler cmdOK.Click, Sub() sub確定()
      Me.Controls.AddRange(New Control() {dgvSEL, cmdExit, cmdOK})
    End Sub

    '******************************************************************************
    '*　機能　　：　一覧の設定（CD・NM。前のチェックはコードで引き継ぐ）
    '******************************************************************************
    Public Sub subList_Set(ByVal dtb As DataTable)
      ' An empty table gives an empty array with upper bound -1.
      Dim udtNew(dtb.Rows.Count - 1) As udt選択
      For i As Integer = 0 To dtb.Rows.Count - 1
        udtNew(i).intCd = CInt(dtb.Rows(i)("CD"))
        udtNew(i).strNM = CStr(dtb.Rows(i)("NM"))
        Dim intCd As Integer = udtNew(i).intCd
        ' A check is kept when the new list contains a code that was checked before. Codes no
        ' longer in the table lose their check.
        udtNew(i).blnSEL = Array.Exists(mudtSET, Function(u) u.intCd = intCd AndAlso u.blnSEL)
      Next
      mudtSET = udtNew
      mudtTENPO_SET = mudtSET : mudtBUMON_SET = mudtSET : mudtSiire_SET = mudtSET : mudtmaker_SET = mudtSET : mudtKISETU_SET = mudtSET
      mintTenpo_Max = mudtSET.Length : mintBumon_Max = mudtSET.Length : mintSiire_Max = mudtSET.Length
      mintmaker_Max = mudtSET.Length : mintKisetu_Max = mudtSET.Length
    End Sub

    '**** 表示のたびに一覧を作る ****
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
      MyBase.OnVisibleChanged(e)
      ' The grid is rebuilt from mudtSET each time the form appears, so checks changed and then
      ' cancelled are discarded.
      If Not Me.Visible Then Exit Sub
      Dim dtb As New DataTable
      dtb.Columns.Add("選択", GetType(Boolean))
      dtb.Columns.Add("コード", GetType(Integer))
      dtb.Columns.Add("名称", GetType(String))
      For Each u As udt選択 In mudtSET
        dtb.Rows.Add(u.blnSEL, u.intCd, u.strNM)
      Next
      dgvSEL.DataSource = dtb
      ' Code and name are read-only, so only the 選択 column can be edited.
      dgvSEL.Columns(1).ReadOnly = True
      dgvSEL.Columns(2).ReadOnly = True
      dgvSEL.Columns(2).Width = 250
    End Sub

    '**** チェックを一覧へ戻して閉じる ****
    Private Sub sub確定()
      ' Commits the checkbox still being edited, so the last click reaches the DataTable.
      dgvSEL.EndEdit()
      Dim dtb As DataTable = CType(dgvSEL.DataSource, DataTable)
      ' Row i matches mudtSET(i) because the table was built in array order.
      For i As Integer = 0 To mudtSET.Length - 1
        mudtSET(i).blnSEL = CBool(dtb.Rows(i)("選択"))
      Next
      Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub mFrm自由選択_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.F1 Then Me.DialogResult = DialogResult.Cancel
      If e.KeyCode = Keys.F12 Then sub確定()
    End Sub

  End Class

End Namespace
