'****************************************************************************
'* ファンクションキーパネル（スロット 1-24：F1-F12、Shift+F1-F12）
'* メッセージ欄・プログレスバー・キーボタン 2 段
'****************************************************************************
Namespace cntFkeyPanel

  Public Class cntFkeyPanel
    Inherits UserControl

    '**** 変数定義 ****
    Public mcntFPintF_FUNC(24) As Boolean
    ''' <summary>
    ''' Arrays run from 0 to 24, but only slots 1-24 have buttons; a button is shown with the
    ''' trimmed L_NAME, a space and B_NAME, and it stays hidden while B_NAME is empty.
    ''' </summary>
    Public mcntFPstrL_NAME(24) As String
    Public mcntFPstrB_NAME(24) As String
    Public mcntFPcolBColor(24) As Color
    Public mcntFPcolFColor(24) As Color
    Public mcntFPstrMsg As String = ""
    Public mcntFPintPbar(1) As Integer          '(0)最大値 (1)位置

    Private mlblMsg As New Label
    Private mPbar As New ProgressBar
    Private mbtnKey(24) As Button

    ''' <summary>
    ''' Raised with the slot number, and only for enabled slots.
    ''' </summary>
    Public Event cntFkey_Down(ByVal e As Integer)

    Public Sub New()
      mlblMsg.SetBounds(2, 2, 800, 22)
      mlblMsg.ForeColor = Color.Red
      mlblMsg.Font = New Font(Me.Font.FontFamily, 11.0F, FontStyle.Bold)
      mPbar.SetBounds(2, 26, 400, 8)
      Me.Controls.Add(mlblMsg)
      Me.Controls.Add(mPbar)
      For i As Integer = 1 To 24
        ' Copied into a per-iteration local so each click handler keeps its own slot number.
        Dim intSlot As Integer = i
        ' Buttons start hidden and outside the tab order; cntsubFP_Disp(1) places and shows them.
        mbtnKey(i) = New Button With {.TabStop = False, .Visible = False}
        AddHandler mbtnKey(i).Click, Sub() cntFkey_Down_Chk(intSlot)
        Me.Controls.Add(mbtnKey(i))
      Next
      mcntFP_Init()
    End Sub

    '******************************************************************************
    '*　機能　　：　初期化
    '******************************************************************************
    Public Sub mcntFP_Init()
      For i As Integer = 0 To 24
        mcntFPintF_FUNC(i) = False
        mcntFPstrL_NAME(i) = ""
        mcntFPstrB_NAME(i) = ""
        mcntFPcolBColor(i) = SystemColors.Control
        mcntFPcolFColor(i) = Color.Black
      Next
      mcntFPstrMsg = ""
      mcntFPintPbar(0) = 0
      mcntFPintPbar(1) = 0
    End Sub

    '******************************************************************************
    '*　機能　　：　表示（1:キー 5:メッセージ 6:プログレスバー）
    '******************************************************************************
    Public Sub cntsubFP_Disp(ByVal intMode As Integer)
      ' Each mode refreshes only its own part, so after the arrays change the matching mode has to
      ' be called.
      Select Case intMode
        Case 1
          ' The width is split into 12 columns after a 2-pixel margin; width 1004 gives 83-pixel
          ' columns, and slot 14 lands in column 1 of the second row at x 85, y 67.
          Dim intW As Integer = (Me.Width - 4) \ 12
          For i As Integer = 1 To 24
            With mbtnKey(i)
              .SetBounds(2 + ((i - 1) Mod 12) * intW, 36 + ((i - 1) \ 12) * 31, intW - 2, 30)
              .Text = mcntFPstrL_NAME(i).Trim & " " & mcntFPstrB_NAME(i)
              .Visible = mcntFPstrB_NAME(i) <> ""
              .Enabled = mcntFPintF_FUNC(i)
              ' Disabled buttons drop their own colours and show grey text.
              .BackColor = If(.Enabled, mcntFPcolBColor(i), SystemColors.Control)
              .ForeColor = If(.Enabled, mcntFPcolFColor(i), SystemColors.GrayText)
            End With
          Next
        Case 5
          mlblMsg.Text = mcntFPstrMsg
        Case 6
          mPbar.Maximum = Math.Max(0, mcntFPintPbar(0))
          ' The position is clamped into 0..Maximum, because ProgressBar throws on a Value outside
          ' its range.
          mPbar.Value = Math.Max(0, Math.Min(mcntFPintPbar(1), mPbar.Maximum))
      End Select
      ' Repaints at once, so a message or progress change shows even during a long loop that does
      ' not return to the message loop.
      Me.Update()
    End Sub

    '******************************************************************************
    '*　機能　　：　キー押下（有効なスロットなら cntFkey_Down）
    '******************************************************************************
    Public Sub cntFkey_Down_Chk(ByVal intSlot As Integer)
      ' Slots outside 1-24 are ignored.
      If intSlot < 1 Or intSlot > 24 Then Exit Sub
      If mcntFPintF_FUNC(intSlot) Then RaiseEvent cntFkey_Down(intSlot)
    End Sub

  End Class

End Namespace

Namespace cntFkeyPanel86
  '**** 設定画面用（同じ機能） ****
  Public Class cntFkeyPanel86
    Inherits Global.MT5051.cntFkeyPanel.cntFkeyPanel
  End Class
End Namespace
