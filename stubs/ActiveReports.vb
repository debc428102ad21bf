'****************************************************************************
'* 代替部品：DataDynamics ActiveReports（帳票エンジン）の代わり
'* 本物は入手できないため、この画面が使うメンバーだけを持つ簡易版。
'* レイアウト（.rpx）はこの代替部品独自の XML 形式で、セクションの高さと
'* コントロールの位置（インチ）から頁を組み、表示・印刷・PDF 出力する。
'****************************************************************************
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml
Imports System.Linq

Namespace DataDynamics.ActiveReports

  '**** 集計種類 ****
  Public Enum SummaryRunning
    None = 0
    All = 2
  End Enum

  '**** 帳票コントロール（位置・大きさはインチ） ****
  Public MustInherit Class ARControl
    Public Name As String = ""
    Public Left As Single
    Public Top As Single
    Public Width As Single
    Public Height As Single
    Public Visible As Boolean = True
    Public DataField As String = ""
    Public Text As String = ""
    Public FontSize As Single = 9.0F
    Public Bold As Boolean
    Public Alignment As StringAlignment = StringAlignment.Near
  End Class

  Public Class Label
    Inherits ARControl
  End Class

  Public Class TextBox
    Inherits ARControl
    ''' <summary>
    ''' Stored only: nothing here reads it, so no totals are accumulated, unlike ActiveReports,
    ''' where All keeps a running sum of the field over the whole report.
    ''' </summary>
    Public SummaryRunning As SummaryRunning = SummaryRunning.None
    '頁番号（PageNumber）／総頁数（PageCount）
    Public SummaryKind As String = ""
  End Class

  Public Class Line
    Inherits ARControl
  End Class

  Public Class ControlCollection
    Inherits List(Of ARControl)
  End Class

  '**** セクション ****
  Public MustInherit Class Section
    Public Name As String = ""
    Public Height As Single
    Public BackColor As Color = Color.Transparent
    Public DataField As String = ""
    Public RepeatOnPage As Boolean
    Public ReadOnly Controls As New ControlCollection
    Friend mReport As ActiveReport
    Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

    Friend Sub subFormat()
      RaiseEvent Format(Me, EventArgs.Empty)
    End Sub

    '目次（"\" で階層）
    Public Sub AddBookmark(ByVal strLabel As String)
      mReport.Document.Bookmarks.Add(strLabel)
    End Sub
  End Class

  Public Class PageHeader
    Inherits Section
  End Class
  Public Class GroupHeader
    Inherits Section
  End Class
  Public Class Detail
    Inherits Section
  End Class
  Public Class GroupFooter
    Inherits Section
  End Class
  Public Class PageFooter
    Inherits Section
  End Class

  Public Class SectionCollection
    Inherits List(Of Section)
    Default Public Overloads ReadOnly Property Item(ByVal strName As String) As Section
      Get
        Return Me.Find(Function(s) s.Name = strName)
      End Get
    End Property
  End Class

  '**** フィールド ****
  Public Class Field
    Public Name As String
    Public Value As Object
  End Class

  Public Class FieldCollection
    Private mdic As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)
    Public Sub Add(ByVal strName As String)
      If Not mdic.ContainsKey(strName) Then mdic.Add(strName, New Field With {.Name = strName})
    End Sub
    Default Public ReadOnly Property Item(ByVal strName As String) As Field
      Get
        Return mdic(strName)
      End Get
    End Property
    Public Function Contains(ByVal strName As String) As Boolean
      Return mdic.ContainsKey(strName)
    End Function
  End Class

  '**** 頁に置かれた描画要素 ****
  Public Class PageItem
    Public Kind As Integer          '0:文字 1:線 2:塗り
    Public Rect As RectangleF
    Public Text As String
    Public Summary As String
    Public FontSize As Single
    Public Bold As Boolean
    Public Alignment As StringAlignment
    Public Color As Color
  End Class

  Public Class Page
    Public ReadOnly Items As New List(Of PageItem)
  End Class

  '**** 印刷先（PrinterName で指定） ****
  Public Class Printer
    Inherits PrintDocument
    Private mDoc As Document
    Private mintNext As Integer
    Private mintLast As Integer

    Friend Sub New(ByVal doc As Document)
      mDoc = doc
      Me.DefaultPageSettings.Landscape = True
    End Sub

    Public Property PrinterName As String
      Get
        Return Me.PrinterSettings.PrinterName
      End Get
      Set(ByVal value As String)
        Me.PrinterSettings.PrinterName = value
      End Set
    End Property

    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
      MyBase.OnBeginPrint(e)
      mintNext = 0
      mintLast = mDoc.Pages.Count - 1
      If Me.PrinterSettings.PrintRange = PrintRange.SomePages Then
        mintNext = Math.Max(0, Me.PrinterSettings.FromPage - 1)
        mintLast = Math.Min(mintLast, Me.PrinterSettings.ToPage - 1)
      End If
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
      MyBase.OnPrintPage(e)
      e.Graphics.PageUnit = GraphicsUnit.Display
      If mintNext <= mintLast Then
        Using bmp As Bitmap = mDoc.RenderPage(mintNext, 150)
          e.Graphics.DrawImage(bmp, 0, 0, mDoc.PageWidth * 100, mDoc.PageHeight * 100)
        End Using
      End If
      mintNext += 1
      e.HasMorePages = mintNext <= mintLast
    End Sub
  End Class

  '**** 帳票の出力結果 ****
  Public Class Document
    Public ReadOnly Pages As New List(Of Page)
    Public ReadOnly Bookmarks As New List(Of String)
    Public PageWidth As Single = 11.69F
    Public PageHeight As Single = 8.27F
    Public FontName As String = "IPAGothic"
    Public ReadOnly Printer As Printer
    Public Event PagesChanged As EventHandler

    Public Sub New()
      Printer = New Printer(Me)
    End Sub

    Friend Sub subPagesChanged()
      RaiseEvent PagesChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' showStatusDialog and usePrintingThread are ignored, so no status dialog appears and
    ''' PrintDocument.Print runs on the calling thread; in ActiveReports they show a printing status
    ''' dialog and print on a separate thread.
    ''' </summary>
    Public Function Print(ByVal showPrintDialog As Boolean, ByVal showStatusDialog As Boolean, ByVal usePrintingThread As Boolean) As Boolean
      If showPrintDialog Then
        Using dlg As New PrintDialog
          dlg.Document = Printer
          dlg.AllowSomePages = Pages.Count > 1
          If dlg.ShowDialog() <> DialogResult.OK Then Return False
        End Using
      End If
      Printer.Print()
      Return True
    End Function

    '頁を描く（scale：1インチあたりの単位数）
    Public Sub DrawPage(ByVal g As Graphics, ByVal intPage As Integer, ByVal scale As Single)
      g.FillRectangle(Brushes.White, 0, 0, PageWidth * scale, PageHeight * scale)
      g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
      For Each it As PageItem In Pages(intPage).Items
        Dim r As New RectangleF(it.Rect.X * scale, it.Rect.Y * scale, it.Rect.Width * scale, it.Rect.Height * scale)
        Select Case it.Kind
          Case 1
            Using p As New Pen(Color.Black, 1)
              g.DrawLine(p, r.Left, r.Top, r.Right, r.Bottom)
            End Using
          Case 2
            Using b As New SolidBrush(it.Color)
              g.FillRectangle(b, r)
            End Using
          Case Else
            Dim strText As String = it.Text
            If it.Summary = "PageNumber" Then strText = CStr(intPage + 1)
            If it.Summary = "PageCount" Then strText = CStr(Pages.Count)
            Using f As New Font(FontName, it.FontSize, If(it.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point)
              Using sf As New StringFormat(StringFormatFlags.NoWrap)
                sf.Alignment = it.Alignment
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.None
                g.DrawString(strText, f, Brushes.Black, r, sf)
              End Using
            End Using
        End Select
      Next
    End Sub

    '頁の画像（dpi 指定）
    Public Function RenderPage(ByVal intPage As Integer, ByVal dpi As Single) As Bitmap
      Dim bmp As New Bitmap(CInt(PageWidth * dpi), CInt(PageHeight * dpi))
      bmp.SetResolution(dpi, dpi)
      Using g As Graphics = Graphics.FromImage(bmp)
        g.PageUnit = GraphicsUnit.Pixel
        DrawPage(g, intPage, dpi)
      End Using
      Return bmp
    End Function
  End Class

  '**** 帳票本体 ****
  Public Class ActiveReport

    Public Class FetchEventArgs
      Inherits EventArgs
      Public EOF As Boolean = True
    End Class

    Public ReadOnly Sections As New SectionCollection
    Public ReadOnly Fields As New FieldCollection
    Public ReadOnly Document As New Document
    Private msngMargin As Single = 0.3F

    Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
    Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

    '**** 埋め込みレイアウトの読込 ****
    Public Sub LoadLayout(ByVal typ As Type, ByVal strResource As String)
      Dim xml As New XmlDocument
      Using st As Stream = typ.Assembly.GetManifestResourceStream(strResource)
        xml.Load(st)
      End Using
      Dim root As XmlElement = xml.DocumentElement
      Document.PageWidth = fncSng(root, "PageWidth", 11.69F)
      Document.PageHeight = fncSng(root, "PageHeight", 8.27F)
      msngMargin = fncSng(root, "Margin", 0.3F)
      If root.GetAttribute("Font") <> "" Then Document.FontName = root.GetAttribute("Font")
      Sections.Clear()
      For Each xs As XmlElement In root.SelectNodes("Section")
        Dim sec As Section
        Select Case xs.GetAttribute("Type")
          Case "PageHeader" : sec = New PageHeader
          Case "GroupHeader" : sec = New GroupHeader
          Case "GroupFooter" : sec = New GroupFooter
          Case "PageFooter" : sec = New PageFooter
          Case Else : sec = New Detail
        End Select
        sec.Name = xs.GetAttribute("Name")
        sec.Height = fncSng(xs, "Height", 0)
        sec.DataField = xs.GetAttribute("DataField")
        sec.RepeatOnPage = xs.GetAttribute("Repeat") = "1"
        sec.mReport = Me
        For Each xc As XmlElement In xs.ChildNodes.OfType(Of XmlElement)()
          Dim ctl As ARControl
          Select Case xc.Name
            Case "TextBox"
              ctl = New TextBox With {.SummaryKind = xc.GetAttribute("Summary")}
            Case "Line" : ctl = New Line
            Case Else : ctl = New Label
          End Select
          ctl.Name = xc.GetAttribute("Name")
          ctl.Left = fncSng(xc, "Left", 0)
          ctl.Top = fncSng(xc, "Top", 0)
          ctl.Width = fncSng(xc, "Width", 0)
          ctl.Height = fncSng(xc, "Height", 0.2F)
          ctl.Text = xc.GetAttribute("Text")
          ctl.DataField = xc.GetAttribute("DataField")
          ctl.Visible = xc.GetAttribute("Visible") <> "0"
          ctl.FontSize = fncSng(xc, "Size", 9.0F)
          ctl.Bold = xc.GetAttribute("Bold") = "1"
          Select Case xc.GetAttribute("Align")
            Case "Center" : ctl.Alignment = StringAlignment.Center
            Case "Right" : ctl.Alignment = StringAlignment.Far
          End Select
          sec.Controls.Add(ctl)
        Next
        Sections.Add(sec)
      Next
    End Sub

    Private Shared Function fncSng(ByVal el As XmlElement, ByVal strName As String, ByVal sngDefault As Single) As Single
      Dim s As String = el.GetAttribute(strName)
      If s = "" Then Return sngDefault
      Return Single.Parse(s, Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Sub Run()
      Run(False)
    End Sub

    '**** 実行：DataInitialize → FetchData（EOF まで）で頁を組む ****
    Public Sub Run(ByVal syncDocument As Boolean)
      Document.Pages.Clear()
      Document.Bookmarks.Clear()
      RaiseEvent DataInitialize(Me, EventArgs.Empty)

      Dim ph As Section = Sections.Find(Function(s) TypeOf s Is PageHeader)
      Dim pf As Section = Sections.Find(Function(s) TypeOf s Is PageFooter)
      ' Only the first GroupHeader and GroupFooter are used, giving one grouping level, whereas
      ' ActiveReports pairs each group header with its own footer and nests several levels.
      Dim gh As Section = Sections.Find(Function(s) TypeOf s Is GroupHeader)
      Dim gf As Section = Sections.Find(Function(s) TypeOf s Is GroupFooter)
      Dim det As Section = Sections.Find(Function(s) TypeOf s Is Detail)
      Dim page As Page = Nothing
      Dim y As Single
      Dim sngBottom As Single = Document.PageHeight - msngMargin - If(pf Is Nothing, 0, pf.Height)
      Dim objKey As Object = Nothing
      Dim blnFirst As Boolean = True

      Dim subPut As Action(Of Section, Boolean) =
        Sub(sec As Section, blnRaise As Boolean)
          If sec Is Nothing Then Exit Sub
          If blnRaise Then sec.subFormat()
          If page Is Nothing OrElse y + sec.Height > sngBottom Then
            If page IsNot Nothing Then subSection(page, pf, sngBottom)
            page = New Page
            Document.Pages.Add(page)
            y = msngMargin
            If ph IsNot Nothing Then ph.subFormat() : subSection(page, ph, y) : y += ph.Height
            If gh IsNot Nothing AndAlso gh.RepeatOnPage AndAlso Not sec Is gh AndAlso Not blnFirst Then
              subSection(page, gh, y) : y += gh.Height
            End If
          End If
          subSection(page, sec, y)
          y += sec.Height
        End Sub

      Do
        Dim e As New FetchEventArgs
        RaiseEvent FetchData(Me, e)
        If e.EOF Then Exit Do
        If gh IsNot Nothing Then
          Dim objNew As Object = If(gh.DataField <> "" AndAlso Fields.Contains(gh.DataField), Fields(gh.DataField).Value, Nothing)
          If blnFirst OrElse Not Object.Equals(objNew, objKey) Then
            If Not blnFirst Then subPut(gf, True)
            objKey = objNew
            subPut(gh, True)
          End If
        End If
        blnFirst = False
        subPut(det, True)
      Loop
      If Not blnFirst Then subPut(gf, True)
      If page Is Nothing Then
        page = New Page
        Document.Pages.Add(page)
        If ph IsNot Nothing Then ph.subFormat() : subSection(page, ph, msngMargin)
      End If
      subSection(page, pf, sngBottom)
      Document.subPagesChanged()
    End Sub

    '**** セクション 1 つを頁に置く ****
    Private Sub subSection(ByVal page As Page, ByVal sec As Section, ByVal y As Single)
      If sec Is Nothing Then Exit Sub
      If sec.BackColor <> Color.Transparent AndAlso sec.BackColor <> Color.White Then
        page.Items.Add(New PageItem With {.Kind = 2, .Color = sec.BackColor,
          .Rect = New RectangleF(msngMargin, y, Document.PageWidth - msngMargin * 2, sec.Height)})
      End If
      For Each c As ARControl In sec.Controls
        If Not c.Visible Then Continue For
        Dim it As New PageItem With {.Rect = New RectangleF(msngMargin + c.Left, y + c.Top, c.Width, c.Height),
          .FontSize = c.FontSize, .Bold = c.Bold, .Alignment = c.Alignment, .Text = c.Text}
        If TypeOf c Is Line Then
          it.Kind = 1
        ElseIf TypeOf c Is TextBox AndAlso CType(c, TextBox).SummaryKind <> "" Then
          it.Summary = CType(c, TextBox).SummaryKind
        ElseIf c.DataField <> "" AndAlso Fields.Contains(c.DataField) Then
          it.Text = If(Fields(c.DataField).Value Is Nothing, "", CStr(Fields(c.DataField).Value))
          c.Text = it.Text
        End If
        page.Items.Add(it)
      Next
    End Sub
  End Class

End Namespace

Namespace DataDynamics.ActiveReports.Toolbar

  Public Enum ButtonStyle
    TextOnly = 0
    TextImage = 1
  End Enum

  '**** ツールバーのボタン ****
  Public Class Button
    Public Caption As String = ""
    Public ToolTip As String = ""
    ''' <summary>
    ''' ToolTip, ImageIndex and ButtonStyle are never read, so buttons show only captions, unlike
    ''' the ActiveReports toolbar, which shows images for image styles.
    ''' </summary>
    Public ImageIndex As Integer = -1
    Public ButtonStyle As ButtonStyle = ButtonStyle.TextOnly
    Public Id As Integer
  End Class

  Public Class ToolClickEventArgs
    Inherits EventArgs
    Public ReadOnly Tool As Button
    Public Sub New(ByVal btn As Button)
      Tool = btn
    End Sub
  End Class

  Public Class ToolCollection
    Inherits System.Collections.ObjectModel.Collection(Of Button)
    Friend Event Changed As EventHandler

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Button)
      MyBase.InsertItem(Math.Min(index, Me.Count), item)
      RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
      MyBase.RemoveItem(index)
      RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub
  End Class

  '**** ツールバー ****
  Public Class Toolbar
    Inherits FlowLayoutPanel
    Public ReadOnly Tools As New ToolCollection
    Public Event ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)

    Public Sub New()
      Me.Dock = DockStyle.Top
      Me.AutoSize = True
      Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
      AddHandler Tools.Changed, AddressOf subRebuild
    End Sub

    Private Sub subRebuild(ByVal sender As Object, ByVal e As EventArgs)
      Me.Controls.Clear()
      For Each t As Button In Tools
        Dim tb As Button = t
        If tb.Caption = "" Then Continue For
        Dim b As New System.Windows.Forms.Button With {.Text = tb.Caption, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink,
          .Font = Me.Font, .Tag = tb, .TabStop = False}
        AddHandler b.Click, Sub() RaiseEvent ToolClick(Me, New ToolClickEventArgs(tb))
        Me.Controls.Add(b)
      Next
    End Sub
  End Class

End Namespace

Namespace DataDynamics.ActiveReports.Viewer

  Public Enum ViewType
    Normal = 0
  End Enum

  Public Class TableOfContents
    Public Text As String = ""
    Public Width As Integer
  End Class

  '**** 頁表示部 ****
  Public Class ReportViewer
    Inherits Panel
    Private mDoc As Document
    Private mintPage As Integer
    Private msngZoom As Single = 1.0F
    ''' <summary>
    ''' These three fields are never read, so one page at a time is shown, unlike the ActiveReports
    ''' viewer, which can lay out several pages or scroll continuously.
    ''' </summary>
    Public MultiplePageCols As Integer = 1
    Public MultiplePageRows As Integer = 1
    Public ViewType As ViewType = ViewType.Normal
    Private mPic As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize}

    Public Sub New()
      Me.Dock = DockStyle.Fill
      Me.AutoScroll = True
      Me.Controls.Add(mPic)
      Me.SetStyle(ControlStyles.Selectable, True)
      Me.TabStop = True
      AddHandler mPic.Click, Sub() Me.Focus()
    End Sub

    Friend Property Document As Document
      Get
        Return mDoc
      End Get
      Set(ByVal value As Document)
        mDoc = value
        mintPage = 0
        subShow()
      End Set
    End Property

    Public Property CurrentPage As Integer
      Get
        Return mintPage
      End Get
      Set(ByVal value As Integer)
        mintPage = value
        subShow()
      End Set
    End Property

    Public Property Zoom As Single
      Get
        Return msngZoom
      End Get
      Set(ByVal value As Single)
        msngZoom = value
        subShow()
      End Set
    End Property

    Friend Sub subShow()
      If mDoc Is Nothing OrElse mDoc.Pages.Count = 0 Then Exit Sub
      mintPage = Math.Max(0, Math.Min(mintPage, mDoc.Pages.Count - 1))
      Dim old As Image = mPic.Image
      mPic.Image = mDoc.RenderPage(mintPage, 96.0F * msngZoom)
      If old IsNot Nothing Then old.Dispose()
    End Sub
  End Class

  '**** ビューア（ツールバー＋頁表示） ****
  Public Class Viewer
    Inherits UserControl
    Private mDoc As Document
    Public ReadOnly ReportViewer As New ReportViewer
    ''' <summary>
    ''' Text and Width are never read and the collected bookmarks are never shown, while the
    ''' ActiveReports viewer lists bookmarks in its table of contents pane.
    ''' </summary>
    Public ReadOnly TableOfContents As New TableOfContents
    Public ReadOnly Toolbar As New Global.DataDynamics.ActiveReports.Toolbar.Toolbar
    Public Event ToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)

    Public Sub New()
      Me.Controls.Add(ReportViewer)
      Me.Controls.Add(Toolbar)
      '既定のツール（Id 1-23）：目次,|,印刷,|,選択,検索,|,単頁,複数頁,連続,|,縮小,拡大,倍率,|,先頭,前頁,次頁,最終,頁番号,|,戻る,進む
      For Each s As String In Split("目次,,印刷,,選択,検索,,単頁,複数頁,連続,,縮小,拡大,倍率,,先頭,前頁,次頁,最終,頁,,戻る,進む", ",")
        Toolbar.Tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button With {.Caption = s, .Id = Toolbar.Tools.Count + 1})
      Next
      AddHandler Toolbar.ToolClick, AddressOf subToolClick
      AddHandler ReportViewer.KeyDown, Sub(s, e) Me.OnKeyDown(e)
    End Sub

    Public Property Document As Document
      Get
        Return mDoc
      End Get
      Set(ByVal value As Document)
        If mDoc IsNot Nothing Then RemoveHandler mDoc.PagesChanged, AddressOf subPagesChanged
        mDoc = value
        If mDoc IsNot Nothing Then AddHandler mDoc.PagesChanged, AddressOf subPagesChanged
        ReportViewer.Document = mDoc
      End Set
    End Property

    Private Sub subPagesChanged(ByVal sender As Object, ByVal e As EventArgs)
      ReportViewer.Document = CType(sender, Document)
      ReportViewer.Focus()
    End Sub

    Private Sub subToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)
      With ReportViewer
        ' Only zoom and page-moving captions act here; the others, including print and search,
        ' just raise ToolClick, whereas the ActiveReports viewer prints, searches and so on by
        ' itself.
        Select Case e.Tool.Caption
          Case "縮小" : .Zoom = .Zoom / 1.25F
          Case "拡大" : .Zoom = .Zoom * 1.25F
          Case "先頭" : .CurrentPage = 0
          Case "前頁" : .CurrentPage -= 1
          Case "次頁" : .CurrentPage += 1
          Case "最終" : .CurrentPage = Integer.MaxValue
        End Select
      End With
      RaiseEvent ToolClick(Me, e)
    End Sub
  End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Pdf

  <Flags()> Public Enum PdfPermissions
    None = 0
    AllowPrint = 4
    AllowModifyContents = 8
    AllowCopy = 16
    AllowModifyAnnotations = 32
    AllowFillIn = 256
    AllowAccessibleReaders = 512
    AllowAssembly = 1024
  End Enum

  Public Class PdfSecurity
    Public Permissions As PdfPermissions
  End Class

  '**** PDF 出力（各頁を画像にして 1 頁ずつ書く） ****
  Public Class PdfExport
    Inherits Component
    Public ReadOnly Security As New PdfSecurity

    ''' <summary>
    ''' Each page is written as a 150 dpi JPEG image, so the file holds no selectable text; the
    ''' ActiveReports PDF export writes text and lines as PDF content.
    ''' </summary>
    Public Sub Export(ByVal doc As Document, ByVal strFile As String)
      Dim lstOfs As New List(Of Long)
      Using fs As New FileStream(strFile, FileMode.Create, FileAccess.Write)
        Dim w As Action(Of String) = Sub(s) fs.Write(Text.Encoding.ASCII.GetBytes(s), 0, s.Length)
        Dim obj As Action(Of String) =
          Sub(s)
            lstOfs.Add(fs.Position)
            w(lstOfs.Count & " 0 obj" & vbLf & s & vbLf & "endobj" & vbLf)
          End Sub
        Dim intW As Integer = CInt(doc.PageWidth * 72), intH As Integer = CInt(doc.PageHeight * 72)
        Dim intN As Integer = Math.Max(1, doc.Pages.Count)
        w("%PDF-1.4" & vbLf)
        obj("<< /Type /Catalog /Pages 2 0 R >>")
        Dim strKids As String = ""
        For i As Integer = 0 To intN - 1
          strKids &= (3 + i * 3) & " 0 R "
        Next
        obj("<< /Type /Pages /Kids [" & strKids & "] /Count " & intN & " >>")
        For i As Integer = 0 To intN - 1
          Dim jpg() As Byte
          Using bmp As Bitmap = If(doc.Pages.Count = 0, New Bitmap(CInt(doc.PageWidth * 150), CInt(doc.PageHeight * 150)), doc.RenderPage(i, 150))
            Using ms As New MemoryStream
              bmp.Save(ms, Imaging.ImageFormat.Jpeg)
              jpg = ms.ToArray()
            End Using
            Dim n As Integer = lstOfs.Count + 1
            obj("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & intW & " " & intH & "] /Resources << /XObject << /Im0 " & (n + 2) & " 0 R >> >> /Contents " & (n + 1) & " 0 R >>")
            Dim strC As String = "q " & intW & " 0 0 " & intH & " 0 0 cm /Im0 Do Q"
            obj("<< /Length " & strC.Length & " >>" & vbLf & "stream" & vbLf & strC & vbLf & "endstream")
            lstOfs.Add(fs.Position)
            w(lstOfs.Count & " 0 obj" & vbLf & "<< /Type /XObject /Subtype /Image /Width " & bmp.Width & " /Height " & bmp.Height &
              " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & jpg.Length & " >>" & vbLf & "stream" & vbLf)
            fs.Write(jpg, 0, jpg.Length)
            w(vbLf & "endstream" & vbLf & "endobj" & vbLf)
          End Using
        Next
        Dim lngXref As Long = fs.Position
        w("xref" & vbLf & "0 " & (lstOfs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o As Long In lstOfs
          w(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        w("trailer" & vbLf & "<< /Size " & (lstOfs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & lngXref & vbLf & "%%EOF" & vbLf)
      End Using
    End Sub
  End Class

End Namespace
