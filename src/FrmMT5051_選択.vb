Option Explicit On

''' <summary>
''' The caller sets gintType, gstrTitle and gdtbTable before showing this form, then reads
''' gblnReturn and glngOutCD.
''' </summary>
Public Class FrmMT5051_選択

    ''' <summary>
    ''' 1 gives customer headings; any other value gives product headings.
    ''' </summary>
    Public gintType As Integer      '選択項目
    Public gstrTitle As String      '表示タイトル
    ''' <summary>
    ''' Must hold CD and NM columns, because the grid binds by these names and CD must convert to
    ''' Long.
    ''' </summary>
    Public gdtbTable As New DataTable   'データーソース
    Public gblnReturn As Boolean    '戻り値（選択時True）
    ''' <summary>
    ''' Set to 0 on cancel.
    ''' </summary>
    Public glngOutCD As Long        '戻り値（選択時は該当コード）

    Private mstrName1 As String     '表示コード名称
    Private mstrName2 As String     'コードに対する名称

    '*******************************************************************************
    '*　関数名　：　Sub FrmMT5051_選択_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    '*　処理概要：　Load処理　
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub FrmMT5051_選択_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'タイトル設定
        Label1.Text = gstrTitle
        '表示項目設定
        If gintType = 1 Then
            mstrName1 = "顧客"
            mstrName2 = "顧客名称"
        Else
            mstrName1 = "商品"
            mstrName2 = "商品名称"
        End If

        'データグリッド初期設定
        dgvSELECT.AutoGenerateColumns = False
        'データグリッドカラム設定
        subDataGrid_Set()
        'データソースセット
        dgvSELECT.DataSource = gdtbTable
        '画面サイズ調整
        If gdtbTable.Rows.Count > 14 Then
            ' The grid is 320 high. A 24 header plus 14 rows of 21 makes 318, so 15 or more rows
            ' need a vertical scrollbar, and the grid is 18 wider to hold it.
            dgvSELECT.Width = 412
        Else
            dgvSELECT.Width = 394

        End If

        '1件の場合該当CDセット
        If dgvSELECT.Rows.Count = 1 Then
            'データ選択処理
            subOutData_Set()
            ' AllowUserToAddRows is off, so Rows.Count equals the table rows. A single row is
            ' returned without a choice; with no rows the dialog stays open.
            Me.Close()
        End If


    End Sub

    '*******************************************************************************
    '*　関数名　：　Sub FrmMT5051_選択_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    '*　処理概要：　キーイベント処理　
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub FrmMT5051_選択_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'ファンクションキー処理
        Select Case e.KeyCode
            Case Keys.F1
                ' F1 and F12 act only while their button is visible, and F12 only on a row.
                If cmdExit.Visible = True Then
                    gblnReturn = False
                    glngOutCD = 0
                    ' Only cancel sets DialogResult, so gblnReturn tells a selection from a
                    ' cancel.
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Case Keys.F12
                If cmdSelect.Visible = True And dgvSELECT.CurrentRow IsNot Nothing Then
                    'データ選択処理
                    subOutData_Set()
                    Me.Close()
                End If
        End Select

    End Sub

    '******************************************************************************
    '*　機能　　：　戻る処理
    '*　返り値　：　なし
    '*　機能説明：　なし
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click

        gblnReturn = False
        glngOutCD = 0
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()


    End Sub

    '******************************************************************************
    '*　機能　　：　選択処理
    '*　返り値　：　なし
    '*　機能説明：　なし
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        If dgvSELECT.CurrentRow Is Nothing Then Exit Sub
        'データ選択処理
        subOutData_Set()
        Me.Close()

    End Sub
    '******************************************************************************
    '*　機能　　：　データグリッドカラム設定
    '*　返り値　：　なし
    '*　機能説明：　なし
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub subDataGrid_Set()
        Dim intCnt As Integer
        Dim objTxt As New DataGridViewTextBoxColumn
        Dim objBtn As New DataGridViewButtonColumn


        'データグリッドカラムクリア
        For intCnt = dgvSELECT.Columns.Count - 1 To 0 Step -1
            ' Removed from the end so the indexes stay valid. The columns are rebuilt each time
            ' the form is shown.
            dgvSELECT.Columns.RemoveAt(intCnt)
        Next
        '第１カラム設定
        objTxt.Name = "CD"
        objTxt.DataPropertyName = "CD"
        objTxt.SortMode = DataGridViewColumnSortMode.Automatic
        objTxt.Width = 90
        objTxt.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' mstrName1 is set in Shown before this runs, so this header depends on that order.
        objTxt.HeaderText = mstrName1
        objTxt.DefaultCellStyle.Format = "#0"

        dgvSELECT.Columns.Insert(0, objTxt)
        'データグリッドカラム設定
        objTxt = Nothing
        '第２カラム設定
        objTxt = New DataGridViewTextBoxColumn
        objTxt.Name = "NM"
        objTxt.DataPropertyName = "NM"
        objTxt.SortMode = DataGridViewColumnSortMode.Automatic
        objTxt.Width = 250
        objTxt.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        objTxt.HeaderText = mstrName2
        dgvSELECT.Columns.Insert(1, objTxt)

        objBtn = Nothing
        '第３カラム設定
        objBtn = New DataGridViewButtonColumn
        objBtn.Width = 50
        objBtn.HeaderText = "選択"
        objBtn.Text = "選択"
        objBtn.UseColumnTextForButtonValue = True

        dgvSELECT.Columns.Insert(2, objBtn)


    End Sub
    '******************************************************************************
    '*　機能　　：　データ選択処理
    '*　返り値　：　なし
    '*　機能説明：　なし
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub subOutData_Set()
        gblnReturn = True
        ' Needs a current row whose CD converts to Long.
        glngOutCD = CLng(dgvSELECT.CurrentRow.Cells("CD").Value)


    End Sub


    ''' <summary>
    ''' Column 2 is the button column inserted by subDataGrid_Set; clicks on the text columns and on
    ''' the header are ignored.
    ''' </summary>
    Private Sub dgvSELECT_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSELECT.CellContentClick
        'データクリック処理
        If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
            'データ選択処理
            gblnReturn = True
            glngOutCD = CLng(dgvSELECT.CurrentRow.Cells("CD").Value)
            Me.Close()
        End If

    End Sub

    Private Sub dgvSELECT_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSELECT.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub 'ヘッダー
        'データ選択処理
        gblnReturn = True
        glngOutCD = CLng(dgvSELECT.CurrentRow.Cells("CD").Value)
        Me.Close()

    End Sub
End Class
