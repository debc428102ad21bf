'****************************************************************************
'* Mono 対応：Mono は無効（Enabled = False）なフォームの WM_CLOSE を捨て、
'* モーダル画面の表示中にメインフォームを閉じるとメッセージループが終わらない。
'* そのため範囲画面のモーダル表示中の WM_CLOSE は捨て、閉じた後（Shown の Me.Close）で閉じる。
'* Mono の X11 は画面の活性化をウィンドウマネージャー（_NET_ACTIVE_WINDOW）に任せ、それがないと
'* X の入力フォーカスの画面を活性画面とする。twm ではマウスの下の画面になり、ダイアログの Load 中は
'* 呼出元のモーダル画面なので、その Me.Close が捨てられ、ダイアログに持ち主が付く。
'* そのため起動時、_NET_ACTIVE_WINDOW がなければ「なし」を置く（ウィンドウマネージャーなしと同じ動き）。
'* また閉じたダイアログの後はどの画面にもフォーカスがなくキーが届かず、閉じたダイアログは持ち主に
'* 残って終了時のファイナライザーが持ち主をレイアウトして落ちる。そのため手空き時に直す。
'****************************************************************************
Partial Class mFrmMT5051

  Private Declare Function XOpenDisplay Lib "libX11" (ByVal ptrName As IntPtr) As IntPtr
  Private Declare Function XDefaultRootWindow Lib "libX11" (ByVal ptrDisp As IntPtr) As IntPtr
  Private Declare Function XInternAtom Lib "libX11" (ByVal ptrDisp As IntPtr, ByVal strName As String, ByVal blnOnly As Boolean) As IntPtr
  Private Declare Function XGetWindowProperty Lib "libX11" (ByVal ptrDisp As IntPtr, ByVal ptrWin As IntPtr, ByVal ptrAtom As IntPtr,
    ByVal ptrOffset As IntPtr, ByVal ptrLength As IntPtr, ByVal blnDelete As Boolean, ByVal ptrReqType As IntPtr, ByRef ptrType As IntPtr,
    ByRef intFormat As Integer, ByRef ptrItems As IntPtr, ByRef ptrAfter As IntPtr, ByRef ptrProp As IntPtr) As Integer
  Private Declare Function XChangeProperty Lib "libX11" (ByVal ptrDisp As IntPtr, ByVal ptrWin As IntPtr, ByVal ptrAtom As IntPtr,
    ByVal ptrType As IntPtr, ByVal intFormat As Integer, ByVal intMode As Integer, ByRef ptrData As IntPtr, ByVal intCount As Integer) As Integer
  Private Declare Function XFree Lib "libX11" (ByVal ptrData As IntPtr) As Integer
  Private Declare Function XCloseDisplay Lib "libX11" (ByVal ptrDisp As IntPtr) As Integer

  Shared Sub New()
    ' The idle handler is added on every platform, before the Unix check.
    AddHandler Application.Idle, AddressOf subMono_手空き
    If Environment.OSVersion.Platform <> PlatformID.Unix Then Exit Sub
    ' When no X display can be opened, the root window is left unchanged.
    Dim ptrDisp As IntPtr = XOpenDisplay(IntPtr.Zero)
    If ptrDisp = IntPtr.Zero Then Exit Sub
    Dim ptrRoot As IntPtr = XDefaultRootWindow(ptrDisp)
    Dim ptrAtom As IntPtr = XInternAtom(ptrDisp, "_NET_ACTIVE_WINDOW", False)
    Dim ptrType, ptrItems, ptrAfter, ptrProp As IntPtr
    Dim intFormat As Integer
    ' Requests at most one 32-bit item of any type; the returned type is zero (None) when the root
    ' window has no such property.
    XGetWindowProperty(ptrDisp, ptrRoot, ptrAtom, IntPtr.Zero, New IntPtr(1), False, IntPtr.Zero, ptrType, intFormat, ptrItems, ptrAfter, ptrProp)
    ' Frees the returned data; only the type is needed.
    XFree(ptrProp)
    If ptrType = IntPtr.Zero Then XChangeProperty(ptrDisp, ptrRoot, ptrAtom, New IntPtr(33), 32, 0, IntPtr.Zero, 1)   'XA_WINDOW・PropModeReplace
    XCloseDisplay(ptrDisp)
  End Sub

  Protected Overrides Sub WndProc(ByRef m As Message)
    If m.Msg = &H10 Then       'WM_CLOSE
      ' While the range dialog is shown modally, the close is dropped; its later Me.Close performs
      ' the real close.
      If gFrmプリント範囲 IsNot Nothing AndAlso gFrmプリント範囲.Modal Then Exit Sub
      ' Re-enabled so that the base WM_CLOSE handling is not discarded by Mono for a disabled
      ' form.
      Me.Enabled = True
    End If
    MyBase.WndProc(m)
  End Sub

  '******************************************************************************
  '*　機能　　：　手空き時、閉じたダイアログを持ち主から外し、
  '*　　　　　　　一番上の画面（表示中で有効な最後のフォーム）にフォーカスがなければ戻す（Mono 対応）
  '******************************************************************************
  Private Shared Sub subMono_手空き(ByVal sender As Object, ByVal e As EventArgs)
    Dim frm上 As Form = Nothing
    ' Follows the order of Application.OpenForms, so the last visible and enabled form found is
    ' taken as the top one.
    For Each frm As Form In Application.OpenForms
      For Each frm子 As Form In frm.OwnedForms
        ' Hidden owned forms are detached, so the owner no longer carries closed dialogs.
        If Not frm子.Visible Then frm子.Owner = Nothing
      Next
      If frm.Visible AndAlso frm.Enabled Then frm上 = frm
    Next
    If frm上 Is Nothing OrElse frm上.ContainsFocus Then Exit Sub
    ' Focus goes back to the form's active control when it has one, so keys reach the field in
    ' use.
    If frm上.ActiveControl IsNot Nothing Then frm上.ActiveControl.Focus() Else frm上.Focus()
  End Sub

End Class
