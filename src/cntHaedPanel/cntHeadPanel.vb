'****************************************************************************
'* ヘッダーパネル（0:タイトル 1:名称 2:版 3-8:店舗・端末・担当者 11:プリンター）
'****************************************************************************
Namespace cntHaedPanel

  Public Class cntHeadPanel
    Inherits UserControl

    ''' <summary>
    ''' Texts for labels 0-11; they appear only after mcntHP_Disp is called.
    ''' </summary>
    Public mcntHP_NAME(11) As String
    Private mlblName(11) As Label

    Public Sub New()
      Me.BackColor = Color.Navy
      For i As Integer = 0 To 11
        mlblName(i) = New Label With {.ForeColor = Color.White, .AutoSize = False}
        Me.Controls.Add(mlblName(i))
      Next
      mlblName(0).Font = New Font(Me.Font.FontFamily, 16.0F, FontStyle.Bold)
      mcntHP_Init()
    End Sub

    Public Sub mcntHP_Init()
      For i As Integer = 0 To 11
        mcntHP_NAME(i) = ""
      Next
    End Sub

    '******************************************************************************
    '*　機能　　：　表示
    '******************************************************************************
    Public Sub mcntHP_Disp()
      ' The right block starts 330 pixels from the right edge.
      Dim intR As Integer = Me.Width - 330
      mlblName(0).SetBounds(10, 8, intR - 20, 32)
      mlblName(1).SetBounds(10, 48, 200, 20)
      mlblName(2).SetBounds(220, 48, 100, 20)
      For i As Integer = 3 To 8
        ' Slots 3-8 form a 2x3 grid: odd slots take the 80-pixel left column and even slots the
        ' 230-pixel right column, e.g. slot 6 sits at x intR+80, y 24.
        mlblName(i).SetBounds(intR + ((i - 3) Mod 2) * 80, 4 + ((i - 3) \ 2) * 20, If(i Mod 2 = 1, 80, 230), 20)
      Next
      ' Labels 9 and 10 get zero size, so their texts never show.
      mlblName(9).SetBounds(0, 0, 0, 0)
      mlblName(10).SetBounds(0, 0, 0, 0)
      mlblName(11).SetBounds(intR, 64, 320, 16)
      For i As Integer = 0 To 11
        mlblName(i).Text = mcntHP_NAME(i)
      Next
    End Sub

  End Class

End Namespace

Namespace cntHaedPanel86
  '**** 設定画面用（同じ機能） ****
  Public Class cntHeadPanel86
    Inherits Global.MT5051.cntHaedPanel.cntHeadPanel
  End Class
End Namespace
