'****************************************************************************
'* パスワード入力（数字）。担当者コードの入力にも使う
'****************************************************************************
Public Class mFrmPassWord
  Inherits Form

  ''' <summary>
  ''' Filled only when OK is pressed, so callers should read it only after ShowDialog returns OK.
  ''' </summary>
  Public mintPassWord As Integer
  Friend WithEvents txtPassWord As New NnsTextBox.NnsTextBox With {.NnsMaxByte = 9, .PasswordChar = "*"c}
  Private WithEvents cmdOK As New Button With {.Text = "OK"}

  Public Sub New()
    Me.Text = "パスワード"
    Me.FormBorderStyle = FormBorderStyle.FixedDialog
    Me.StartPosition = FormStartPosition.CenterScreen
    Me.ClientSize = New Size(260, 80)
    Me.ControlBox = False
    txtPassWord.SetBounds(20, 15, 220, 24)
    txtPassWord.NnsNextFocus = False
    cmdOK.SetBounds(160, 46, 80, 26)
    Me.Controls.Add(txtPassWord)
    Me.Controls.Add(cmdOK)
    Me.AcceptButton = cmdOK
  End Sub

  '**** 表示のたびに空欄から ****
  Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
    MyBase.OnVisibleChanged(e)
    If Me.Visible Then
      txtPassWord.Text = ""
      txtPassWord.Focus()
    End If
  End Sub

  Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
    ' Val takes only the leading numeric part, so an empty box gives 0 and "12a" gives 12; CInt
    ' then rounds any fraction.
    mintPassWord = CInt(Val(txtPassWord.Text))
    ' Setting OK before closing lets a ShowDialog caller tell this exit from any other, and
    ' AcceptButton routes Enter here too.
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

End Class
