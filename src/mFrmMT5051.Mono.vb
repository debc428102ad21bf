'****************************************************************************
'* Mono 対応：Mono は無効（Enabled = False）なフォームの WM_CLOSE を捨て、
'* モーダル画面の表示中にメインフォームを閉じるとメッセージループが終わらない。
'* そのため範囲画面のモーダル表示中の WM_CLOSE は捨て、閉じた後（Shown の Me.Close）で閉じる。
'****************************************************************************
Partial Class mFrmMT5051

  Protected Overrides Sub WndProc(ByRef m As Message)
    If m.Msg = &H10 Then       'WM_CLOSE
      If gFrmプリント範囲 IsNot Nothing AndAlso gFrmプリント範囲.Modal Then Exit Sub
      Me.Enabled = True
    End If
    MyBase.WndProc(m)
  End Sub

End Class
