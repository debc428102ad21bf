' Produces a report on load and, depending on gintPrintType, previews it in Viewer1 (1), prints it
' at once (2) or exports it to PDF (3); other values do nothing. gintRbn1_Type picks the layout: 1
' or 2 uses RptMT5051_Out_A and 3 uses RptMT5051_Out. The preview path starts a worker thread that
' only marshals subCreateRun back onto the viewer's thread. The Shown handler then swaps toolbar
' buttons so that F9 or button 333 opens a print dialog and F1 or button 444 closes. Each load
' path writes a log line carrying the sequence number fetched at the start of Load.
Imports System.Drawing.Printing


Public Class mFrmRptPrint
    Private Const mstrPGMID As String = "mFrmRptPrint"
#Region "デリゲート"
    Delegate Sub CreatereportDelegate() 'ｽﾚｯﾄﾞ実行実体
#End Region

#Region "VIEW画面表示"

    ''' <summary>
    ''' The system date and the sequence must be fetched first, because every log line below formats
    ''' mintPrintSEQ_999 as eight digits, e.g. 42 becomes "00000042".
    ''' </summary>
    Private Sub mFrmRptPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''**************************************
        ''** ロード時処理
        ''**************************************
        ''プリントSEQの取得
        gobjCommDB.pfcGetSysdate()              'sysdate取得>plngSysDate
        gobjCommDB.pfcGetRrinrSEQ_999()         '999_00000001用取得>mintPrintSEQ_999
        Select Case gintPrintType
            Case 1
                ' The thread does no report work itself; Thread1 hands subCreateRun back to
                ' Viewer1's thread through Invoke, and IsBackground keeps the thread from holding
                ' the process open.
                Dim _thRead As New System.Threading.Thread(AddressOf Thread1)
                _thRead.IsBackground = True
                _thRead.SetApartmentState(Threading.ApartmentState.STA)
                _thRead.Start()
                ' This is logged right after Start, so it can be written before the preview has
                ' finished rendering; both full-width and half-width spaces are stripped from the
                ' title.
                gobjCommDB.psbログ出力("mFrmRptPrint," + Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "プレビュー " + ",文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") + ",担当者 : " & Format(gFrmプリント範囲.glngIni担当者, "####0"))
            Case 2
                Dim Rpt_MT5051_Out As New RptMT5051_Out
                Dim Rpt_MT5051_Out_A As New RptMT5051_Out_A
                Dim _Chk As Boolean = False
                Viewer1.Document = Rpt_MT5051_Out.Document

                ' A non-blank gstrPrinterNm overwrites the stored printer, while a blank one
                ' leaves gstrIniプリンター unchanged.
                If gstrPrinterNm.Trim = "" Then
                Else
                    gstrIniプリンター = gstrPrinterNm
                End If
                ' An empty name or "NON" means no printer is set, so the report is printed with
                ' the selection dialog shown, as in the fallback below.
                If gstrIniプリンター = "" Or gstrIniプリンター = "NON" Then

                    Select Case gintRbn1_Type
                        Case 1, 2
                            Rpt_MT5051_Out_A.Run(False)
                            Rpt_MT5051_Out_A.Document.Print(True, True, False)
                        Case 3
                            Rpt_MT5051_Out.Run(False)
                            Rpt_MT5051_Out.Document.Print(True, True, False)
                    End Select
                Else

                    ' The name must equal an installed printer exactly, and the first match prints
                    ' silently; when gintRbn1_Type is not 1 to 3, nothing prints and _Chk stays
                    ' False.
                    For Each _PrinterName As String In PrinterSettings.InstalledPrinters
                        If _PrinterName = gstrIniプリンター Then

                            Select Case gintRbn1_Type
                                Case 1, 2
                                    Rpt_MT5051_Out_A.Document.Printer.PrinterName = gstrIniプリンター
                                    Rpt_MT5051_Out_A.Run(False)
                                    Rpt_MT5051_Out_A.Document.Print(False, False, False)
                                    _Chk = True
                                    Exit For
                                Case 3
                                    Rpt_MT5051_Out.Document.Printer.PrinterName = gstrIniプリンター
                                    Rpt_MT5051_Out.Run(False)
                                    Rpt_MT5051_Out.Document.Print(False, False, False)
                                    _Chk = True
                                    Exit For
                            End Select

                        End If
                    Next

                    ' This is reached when the configured printer is not installed, so the user
                    ' picks one in the dialog instead.
                    If _Chk = False Then                'プリンター選択画面あり

                        Select Case gintRbn1_Type
                            Case 1, 2
                                Rpt_MT5051_Out_A.Run(False)
                                Rpt_MT5051_Out_A.Document.Print(True, True, False)
                            Case 3
                                Rpt_MT5051_Out.Run(False)
                                Rpt_MT5051_Out.Document.Print(True, True, False)
                        End Select

                    End If
                End If

                Me.Close()
                ' The form is closed before this log line is written.
                gobjCommDB.psbログ出力("mFrmRptPrint," + Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "即印字 " + ",文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") + ",担当者 : " & Format(gFrmプリント範囲.glngIni担当者, "####0"))
            Case 3
                Dim Rpt_MT5051_Out As New RptMT5051_Out
                Dim Rpt_MT5051_Out_A As New RptMT5051_Out_A
                Viewer1.Document = Rpt_MT5051_Out.Document

                Select Case gintRbn1_Type

                    Case 1, 2
                        Rpt_MT5051_Out_A.Run()

                    Case 3
                        Rpt_MT5051_Out.Run()

                End Select

                '■ＰＤＦ出力
                If gintRbn1_Type = 1 Or gintRbn1_Type = 2 Then
                    ' The PDF goes to the path held in mstrCSV_Write_File_Name, from whichever
                    ' report was run for the selected type.
                    PdfExport1.Export(Rpt_MT5051_Out_A.Document, gobjCommDB.mstrCSV_Write_File_Name)
                Else
                    PdfExport1.Export(Rpt_MT5051_Out.Document, gobjCommDB.mstrCSV_Write_File_Name)
                End If
                Me.Close()
                gobjCommDB.psbログ出力("mFrmRptPrint," + Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "ＰＤＦ " + ",文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") + ",担当者 : " & Format(gFrmプリント範囲.glngIni担当者, "####0"))
            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' Invoke blocks this worker until subCreateRun has run on the thread that owns Viewer1.
    ''' </summary>
    Private Sub Thread1()
        Me.Viewer1.Invoke(New CreatereportDelegate(AddressOf subCreateRun))  'ｽﾚｯﾄﾞ実行実体実行
    End Sub
    'スレッドの実行内容
    Private Sub subCreateRun()
        '帳票インスタンス生成
        Dim Rpt_MT5051_Out As New RptMT5051_Out
        Dim Rpt_MT5051_Out_A As New RptMT5051_Out_A

        Select Case gintRbn1_Type

            Case 1, 2
                Viewer1.Document = Rpt_MT5051_Out_A.Document
                ' Only a value of exactly 1 passes True to Run; any other value, including 0, uses
                ' the argument-less Run.
                If gintIniTotalPage = 1 Then
                    '全ページプレビュー表示
                    Rpt_MT5051_Out_A.Run(True)
                Else
                    Rpt_MT5051_Out_A.Run()
                End If
            Case 3
                Viewer1.Document = Rpt_MT5051_Out.Document
                If gintIniTotalPage = 1 Then
                    '全ページプレビュー表示
                    Rpt_MT5051_Out.Run(True)
                Else
                    Rpt_MT5051_Out.Run()
                End If
        End Select

    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        With Me
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False                            '//最大化釦の無効
            .MinimizeBox = False                            '//最小化釦の無効
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D '//固定
            .BringToFront()                                 '//最前線表示

            'VIEWER設定
            .Viewer1.ReportViewer.Zoom = 0.83F
            ' Index 4 is removed before index 2 so that the first removal does not shift the
            ' second target.
            .Viewer1.Toolbar.Tools.RemoveAt(4)   'インデックス(選択ボタン)
            .Viewer1.Toolbar.Tools.RemoveAt(2)   '印刷ボタン

            Dim p_印刷 As New DataDynamics.ActiveReports.Toolbar.Button
            With p_印刷
                .Caption = "F9 印刷"
                .ToolTip = "印刷"
                .ImageIndex = 1
                .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.TextImage
                ' This Id must match the 333 check in Viewer1_ToolClick, or clicks on this button
                ' do nothing.
                .Id = 333
            End With
            Viewer1.Toolbar.Tools.Insert(20, p_印刷)     '印刷

            Dim p_終了 As New DataDynamics.ActiveReports.Toolbar.Button
            With p_終了
                .Caption = "F1 終了"
                .ToolTip = "終了"
                .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.TextOnly
                ' This Id must match the 444 check in Viewer1_ToolClick.
                .Id = 444
            End With
            ' Inserting at 2 puts the exit button where the removed print button was.
            Viewer1.Toolbar.Tools.Insert(2, p_終了)            '終了
        End With
    End Sub

    '終了キー
    Private Sub Viewer1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Viewer1.KeyDown

        ' These keys are handled only while the viewer has focus; the toolbar buttons with Ids 444
        ' and 333 lead to the same actions.
        If e.KeyCode = Keys.F1 Then     'Cansel
            Me.Close()
        ElseIf e.KeyCode = Keys.F9 Then
            '印刷処理
            Call subPRINT_Go()
        End If
    End Sub
    'クリックＩＤで判断
    Private Sub Viewer1_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) _
                                       Handles Viewer1.ToolClick
        If e.Tool.Id = 333 Then 'F9
            '印刷処理
            Call subPRINT_Go()
        ElseIf e.Tool.Id = 444 Then '終了
            Me.Close()
        End If
    End Sub
    '印刷処理
    Private Sub subPRINT_Go()
        Me.Refresh()
        Dim prtd As New PrintDialog()
        ' The dialog edits the viewer document's own printer settings, so the printer and range
        ' chosen here are the ones Print uses below.
        prtd.Document = Viewer1.Document.Printer

        'ページ指定（一部のページの印刷/全ページの印刷）
        prtd.AllowPrintToFile = False '//ファイル印刷拒否
        ' For a multi-page document the range is preset to cover every page, e.g. 5 pages gives
        ' pages 1 to 5; a single page keeps the dialog's default range.
        If Viewer1.Document.Pages.Count > 1 Then
            prtd.AllowSomePages = True
            prtd.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages
            prtd.PrinterSettings.FromPage = 1
            prtd.PrinterSettings.ToPage = Viewer1.Document.Pages.Count
        End If
        If prtd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()

            ' No dialog is shown again here, since the user has just confirmed the settings.
            Viewer1.Document.Print(False, False, False)

            Me.Cursor = Cursors.Default
            prtd = Nothing
            Me.Close()
        End If

        ' On Cancel the form stays open, so the user can keep previewing.
        prtd = Nothing
    End Sub
    ''' <summary>
    ''' The signature matches a PrintEventHandler, and the handler closes the form when it runs.
    ''' </summary>
    Private Sub onEndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Me.Close()
    End Sub

#End Region

End Class
