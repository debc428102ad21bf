Option Explicit On

Public Class FrmMT5051_設定

    '**** 変数定義 ****
    Private Fkey(24) As Boolean

    '**** 定数定義 ****
    Const F終了 As Integer = 1
    Const F中止 As Integer = 3
    Const F実行 As Integer = 12

    '*******************************************************************************
    '*　関数名　：　Sub FrmMT5051_設定_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    '*　処理概要：　Load処理　
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub FrmMT5051_設定_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim intCNT As Integer

        'ヘッドメニュー初期処理
        CntHP.mcntHP_Init()
        'フッタメニュー初期処理
        CntFP.mcntFP_Init()

        '***** ヘッダーメニュー表示 *****
        CntHP.mcntHP_NAME(0) = "売上履歴問合せ 設定"
        'キャプションセット
        CntHP.mcntHP_Disp()

        '***** フッタメニュー表示 *****
        'フッタメニュー設定
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(F終了) = True

        '各ボタンの表示
        CntFP.mcntFPstrL_NAME(F終了) = "F1"
        CntFP.mcntFPstrB_NAME(F終了) = "終了"
        CntFP.mcntFPcolBColor(F終了) = Color.LightCoral
        CntFP.mcntFPcolFColor(F終了) = Color.Black

        CntFP.mcntFPintF_FUNC(F中止) = True
        CntFP.mcntFPstrL_NAME(F中止) = "F3"
        CntFP.mcntFPstrB_NAME(F中止) = "中止"
        CntFP.mcntFPcolBColor(F中止) = Color.LightPink
        CntFP.mcntFPcolFColor(F中止) = Color.Red

        CntFP.mcntFPintF_FUNC(F実行) = True
        CntFP.mcntFPstrL_NAME(F実行) = "F12"
        CntFP.mcntFPstrB_NAME(F実行) = "実行"
        CntFP.mcntFPcolBColor(F実行) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(F実行) = Color.DarkGreen

        ' Copied after every footer flag is set, so Fkey holds the final enabled state of keys 1
        ' to 24.
        For intCNT = 1 To 24
            Fkey(intCNT) = CntFP.mcntFPintF_FUNC(intCNT)
        Next

        CntFP.cntsubFP_Disp(1)  '画面下部分表示設定処理サブルーチン呼び出し

        ' Runs last, after the screen is drawn; if the value differs from gintIniSuperPassWord
        ' this form closes at once.
        sub処理開始()           'パスワード処理

    End Sub

    '*******************************************************************************
    '*　関数名　：　Sub FrmMT5051_設定_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    '*　処理概要：　キーイベント処理　
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub FrmMT5051_設定_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'ファンクションキー処理
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            ' Maps F1..F12 to 1..12, so F12 gives 12; these are the footer indexes used by F終了,
            ' F中止 and F実行.
            CntFP.cntFkey_Down_Chk(e.KeyCode - (Keys.F1 - 1))
        End If

    End Sub

    '*******************************************************************************
    '*　関数名　：　Sub CntFP_cntFkey_Down(e As Integer) Handles CntFP.cntFkey_Down
    '*　処理概要：　フッタメニュークリック処理　
    '*　備　考　：　なし
    '*******************************************************************************
    Private Sub CntFP_cntFkey_Down(e As Integer) Handles CntFP.cntFkey_Down

        ' Case values are footer indexes, not key codes.
        Select Case e
            Case F終了 : Me.Close()
            Case F中止

            Case F実行

        End Select

    End Sub

    '******************************************************************************
    '*　機能　　：　パスワード入力処理
    '*　返り値　：　なし
    '*　機能説明：　パスワード入力
    '*　備　考　：　なし
    '******************************************************************************
    Private Sub sub処理開始()

        gobjPassWord.ShowDialog()
        If gobjPassWord.mintPassWord <> gintIniSuperPassWord Then
            MsgBox("パスワードが違います。処理を終了します。")
            Me.Close()
        End If

    End Sub

End Class
