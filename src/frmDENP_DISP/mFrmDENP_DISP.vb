Imports Npgsql

Namespace frmDENP_DISP

  '****************************************************************************
  '* 伝票表示（照会専用）：伝票の見出しと全明細・合計。F1 で閉じる
  '****************************************************************************
  Public Class mFrmDENP_DISP
    Inherits Form

    '**** 呼出元が設定 ****
    Public mcnnMate As NpgsqlConnection
    Public gobjCommDB As clsCommDB
    ''' <summary>
    ''' fnc名称 looks codes up with Rows.Find, so each table needs a primary key on its code and an NM
    ''' column.
    ''' </summary>
    Public gdtbTENPO, gdtbTANTO, gdtbBUMON, gdtbSNAME As DataTable
    Public gintInMode As Integer               '0:通常 1:照会専用
    ''' <summary>
    ''' Key of the slip to show; Load reads these values, so they must be set before the form is
    ''' shown.
    ''' </summary>
    Public gintInKaisya, gintInDenpNo, gintInSdate, gintInTenpo, gintInKubn, gintInDenp, gintInREGNO As Integer

    Public lblHead As New Label With {.Bounds = New Rectangle(10, 10, 860, 70), .Font = New Font(SystemFonts.DefaultFont.FontFamily, 11)}
    Public dgvDENP As New DataGridView With {.Bounds = New Rectangle(10, 85, 860, 300), .ReadOnly = True,
      .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
    Public lblTotal As New Label With {.Bounds = New Rectangle(10, 390, 860, 24), .TextAlign = ContentAlignment.MiddleRight,
      .Font = New Font(SystemFonts.DefaultFont.FontFamily, 11, FontStyle.Bold)}

    Public Sub New()
      Me.Text = "伝票表示（照会）"
      Me.ClientSize = New Size(880, 460)
      Me.StartPosition = FormStartPosition.CenterScreen
      ' KeyPreview lets the form catch F1 even while the grid has focus.
      Me.KeyPreview = True
      Dim cmdExit As New Button With {.Text = "F1 終了", .Bounds = New Rectangle(10, 420, 100, 30)}
      AddHandler cmdExit.Click, Sub() Me.Close()
      Me.Controls.AddRange(New Control() {lblHead, dgvDENP, lblTotal, cmdExit})
    End Sub

    '******************************************************************************
    '*　機能　　：　伝票読込・表示
    '******************************************************************************
    Private Sub mFrmDENP_DISP_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
      Dim dtb As New DataTable
      ' The customer name comes from a LEFT JOIN, and the item name from a lateral subquery that
      ' prefers the slip's own store and otherwise takes another store's row; lines with no master
      ' row still appear, with empty names.
      Using cmd As New NpgsqlCommand("SELECT U.GYO, U.BUMON, U.JAN, COALESCE(S.NM, '') AS JANNM, U.KOSU, U.TAXKUBN," &
          " U.URKIN, U.URKEI, U.NEBK, U.URKINS, U.URKEIS, U.NEBKS, U.TANTO, U.KYAKU, COALESCE(K.NM, '') AS KYAKUNM" &
          " FROM T_URIAGE U" &
          " LEFT JOIN M_KYAKU K ON K.KAISYA = U.KAISYA AND K.CD = U.KYAKU" &
          " LEFT JOIN LATERAL (SELECT NM FROM M_SYOHN WHERE KAISYA = U.KAISYA AND CD = U.JAN ORDER BY (TENPO = U.TENPO) DESC LIMIT 1) S ON TRUE" &
          " WHERE U.KAISYA = @KAISYA AND U.S_DATE = @SDATE AND U.TENPO = @TENPO AND U.REGNO = @REGNO AND U.DENP = @DENP AND U.KUBN = @KUBN" &
          " ORDER BY U.GYO", mcnnMate)
        cmd.Parameters.AddWithValue("KAISYA", gintInKaisya)
        cmd.Parameters.AddWithValue("SDATE", gintInSdate)
        cmd.Parameters.AddWithValue("TENPO", gintInTenpo)
        cmd.Parameters.AddWithValue("REGNO", gintInREGNO)
        cmd.Parameters.AddWithValue("DENP", gintInDenp)
        cmd.Parameters.AddWithValue("KUBN", gintInKubn)
        Using da As New NpgsqlDataAdapter(cmd)
          da.Fill(dtb)
        End Using
      End Using

      ' Display columns hold strings, so numbers are formatted with thousands separators before
      ' they are added.
      Dim dtbDisp As New DataTable
      For Each strCol As String In Split("行,部門,部門名称,商品,商品名称,数量,単価,売上売価,値引", ",")
        dtbDisp.Columns.Add(strCol)
      Next
      Dim lngKOSU, lngKEI, lngNEBK As Long
      For Each drw As DataRow In dtb.Rows
        ' TAXKUBN 1 switches the line to the S-suffixed columns, e.g. URKEI becomes URKEIS.
        Dim strS As String = If(CInt(drw("TAXKUBN")) = 1, "S", "")
        dtbDisp.Rows.Add(drw("GYO"), drw("BUMON"), fnc名称(gdtbBUMON, drw("BUMON")), drw("JAN"), drw("JANNM"),
          Format(drw("KOSU"), "#,##0"), Format(drw("URKIN" & strS), "#,##0"), Format(drw("URKEI" & strS), "#,##0"), Format(drw("NEBK" & strS), "#,##0"))
        ' Totals add the columns chosen for each line, so one slip can mix both column sets.
        lngKOSU += CLng(drw("KOSU"))
        lngKEI += CLng(drw("URKEI" & strS))
        lngNEBK += CLng(drw("NEBK" & strS))
      Next
      dgvDENP.DataSource = dtbDisp

      Dim strTanto As String = "", strKyaku As String = ""
      ' Staff and customer are taken from the first line; an empty slip leaves them blank.
      If dtb.Rows.Count > 0 Then
        strTanto = dtb.Rows(0)("TANTO").ToString & " " & fnc名称(gdtbTANTO, dtb.Rows(0)("TANTO"))
        strKyaku = dtb.Rows(0)("KYAKU").ToString & " " & dtb.Rows(0)("KYAKUNM").ToString
      End If
      ' gintInSdate is a YYYYMMDD integer, and the mask 0000/00/00 puts slashes into it; KUBN 2 is
      ' labelled as a return and any other value as a sale.
      lblHead.Text = "日付 " & Format(gintInSdate, "0000/00/00") & "　店舗 " & gintInTenpo & " " & fnc名称(gdtbTENPO, gintInTenpo) &
        "　レジ " & gintInREGNO & "　伝票 " & gintInDenp & "　" & If(gintInKubn = 2, "返品", "売上") & vbCrLf &
        "担当者 " & strTanto & "　顧客 " & strKyaku & If(gintInMode = 1, "　（照会専用）", "")
      lblTotal.Text = "合計　数量 " & Format(lngKOSU, "#,##0") & "　売上売価 " & Format(lngKEI, "#,##0") & "　値引 " & Format(lngNEBK, "#,##0")
    End Sub

    Private Function fnc名称(ByVal dtb As DataTable, ByVal objCD As Object) As String
      ' A missing code gives an empty name.
      Dim drw As DataRow = dtb.Rows.Find(objCD)
      Return If(drw Is Nothing, "", CStr(drw("NM")))
    End Function

    Private Sub mFrmDENP_DISP_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.F1 Then Me.Close()
    End Sub

  End Class

End Namespace
