Imports System.Text

'****************************************************************************
'* 入力用テキストボックス（数字入力・バイト数制限・全選択・Enter で次項目）
'****************************************************************************
Namespace NnsTextBox

  Public Class NnsTextBox
    Inherits System.Windows.Forms.TextBox

    Public Enum CHAR_MODE
      DEFAULT_MODE = 0
    End Enum
    Public Enum USE_MODE
      ID_MODE = 0                 '数字（＋NnsOnlyChar の文字）のみ
    End Enum

    Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.DEFAULT_MODE
    Public Property NnsMode As USE_MODE = USE_MODE.ID_MODE
    Public Property NnsDecimal As Integer
    Public Property NnsDefault As String = ""
    Public Property NnsErrValue As Boolean
    Public Property NnsExitCheck As Boolean = True
    Public Property NnsFormat As String = ""
    Public Property NnsMaxByte As Integer = 5
    Public Property NnsMaxValue As Decimal = 99999
    Public Property NnsMinValue As Decimal
    Public Property NnsMsg As String = "桁数オーバーです"
    Public Property NnsNextFocus As Boolean = True
    Public Property NnsOnlyChar As String = ""
    Public Property NnsSelAll As Boolean = True
    Public Property Nnsﾏｲﾅｽ As Boolean

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
      MyBase.OnEnter(e)
      ' Runs after the base handling, so the whole text is already highlighted on entry and the
      ' first typed key replaces it.
      If NnsSelAll Then Me.SelectAll()
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
      MyBase.OnKeyPress(e)
      If e.KeyChar = ChrW(Keys.Enter) Then
        ' Enter is swallowed so it is never inserted, and focus moves to the next tab-stop control
        ' on the form, wrapping round at the end; a box that is not on a form keeps focus.
        e.Handled = True
        If NnsNextFocus Then Me.FindForm()?.SelectNextControl(Me, True, True, True, True)
        Exit Sub
      End If
      ' Backspace and other control keys, and every key in a read-only box, pass through without
      ' the checks below.
      If Char.IsControl(e.KeyChar) Or Me.ReadOnly Then Exit Sub
      ' A key is refused unless it is a digit, a character listed in NnsOnlyChar, or a minus sign
      ' while Nnsﾏｲﾅｽ is set.
      If Not Char.IsDigit(e.KeyChar) And NnsOnlyChar.IndexOf(e.KeyChar) < 0 And Not (Nnsﾏｲﾅｽ And e.KeyChar = "-"c) Then
        e.Handled = True
        Exit Sub
      End If
      ' Builds the text as it would be once the key replaces the selection, e.g. text 1234 with 23
      ' selected and 9 typed gives 194.
      Dim strNew As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, e.KeyChar)
      ' The limit counts Shift_JIS bytes, not characters, so with NnsMaxByte 5 a sixth digit is
      ' refused.
      If Encoding.GetEncoding("Shift_JIS").GetByteCount(strNew) > NnsMaxByte Then e.Handled = True
    End Sub

  End Class

End Namespace
