' Stand-in for the report engine and viewer GrapeCity.ActiveReports (a renderer: a plain stand-in).
' Run lays a report's page header and detail rows out into pages; one routine (SectionDocument.DrawPage)
' draws a page, for the Viewer, for the printer (System.Drawing.Printing) and for PdfExport (PDFsharp).
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace GrapeCity.ActiveReports

    ''' <summary>A text on the page (Text, or the DataField of the detail row in OutputFormat), or a line along its top when Text and DataField are Nothing.</summary>
    Public Class ReportField
        Public Bounds As RectangleF
        Public Text As String
        Public DataField As String
        Public OutputFormat As String = ""
        Public Align As StringAlignment
        Public FontSize As Single = 9
        Public Bold As Boolean

        Public Sub New(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal text As String,
                       Optional ByVal align As StringAlignment = StringAlignment.Near, Optional ByVal fontSize As Single = 9, Optional ByVal bold As Boolean = False)
            Bounds = New RectangleF(x, y, width, height)
            Me.Text = text
            Me.Align = align
            Me.FontSize = fontSize
            Me.Bold = bold
        End Sub
    End Class

    ''' <summary>A report: fields of the page header, repeated on every page, and of the detail, once a row of DataSource.</summary>
    Public Class SectionReport
        ''' <summary>
        ''' Page size and margin are fixed here, A4 in points with a half-inch margin, whereas an
        ''' ActiveReports report takes them from its page settings.
        ''' </summary>
        Public Const PageWidth As Single = 595, PageHeight As Single = 842, Margin As Single = 36
        ''' <summary>
        ''' In this stub only a DataTable can be bound, unlike ActiveReports, whose DataSource takes
        ''' any bindable object.
        ''' </summary>
        Public Property DataSource As DataTable
        Public Property PageHeaderHeight As Single
        Public Property DetailHeight As Single
        Public ReadOnly Property PageHeader As New List(Of ReportField)
        Public ReadOnly Property Detail As New List(Of ReportField)
        Public ReadOnly Property Document As New SectionDocument

        Public Sub Run()
            Run(False)
        End Sub

        Public Sub Run(ByVal syncDocument As Boolean)
            Dim pages As New List(Of List(Of ReportField))
            Dim y As Single = PageHeight
            For Each drw As DataRow In DataSource.Rows
                If pages.Count = 0 OrElse y + DetailHeight > PageHeight - Margin Then
                    pages.Add(PageHeader.Select(Function(f) Place(f, Margin, Nothing)).ToList())
                    y = Margin + PageHeaderHeight
                End If
                pages.Last().AddRange(Detail.Select(Function(f) Place(f, y, drw)))
                y += DetailHeight
            Next
            Document.SetPages(pages)
        End Sub

        Private Shared Function Place(ByVal f As ReportField, ByVal y As Single, ByVal drw As DataRow) As ReportField
            Return New ReportField(Margin + f.Bounds.X, y + f.Bounds.Y, f.Bounds.Width, f.Bounds.Height,
                If(f.DataField Is Nothing, f.Text, Format(drw(f.DataField), f.OutputFormat)), f.Align, f.FontSize, f.Bold)
        End Function
    End Class

    ''' <summary>Where a page is drawn: the screen or a printer (Graphics) or a PDF page (XGraphics).</summary>
    Friend Interface IPageCanvas
        Sub DrawText(ByVal f As ReportField)
        Sub DrawLine(ByVal f As ReportField)
    End Interface

    Public Class SectionDocument
        Friend ReadOnly PageList As New List(Of List(Of ReportField))
        Friend Event PagesChanged()
        Public ReadOnly Property Printer As Printer

        Public Sub New()
            Printer = New Printer(Me)
        End Sub

        Public ReadOnly Property Pages As IList
            Get
                Return PageList
            End Get
        End Property

        Friend Sub SetPages(ByVal pages As List(Of List(Of ReportField)))
            PageList.Clear()
            PageList.AddRange(pages)
            RaiseEvent PagesChanged()
        End Sub

        ''' <summary>Draws page intPage (from 0), in points from the page's top left.</summary>
        Friend Sub DrawPage(ByVal intPage As Integer, ByVal canvas As IPageCanvas)
            For Each f As ReportField In PageList(intPage)
                If f.Text Is Nothing Then canvas.DrawLine(f) Else canvas.DrawText(f)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Draws on a Graphics in its own units, sngScale of them a point from ptOrigin, fonts at sngZoom.
    ''' Text goes at a point, aligned by its measured size, sngTextScale units a point: Mono's print
    ''' surface places text in points whatever its units, and misplaces it in a layout rectangle.
    ''' </summary>
    Friend Class GdiCanvas
        Implements IPageCanvas
        Private ReadOnly g As Graphics
        Private ReadOnly mptOrigin As PointF
        Private ReadOnly msngScale, msngZoom, msngTextScale As Single

        Public Sub New(ByVal g As Graphics, ByVal ptOrigin As PointF, ByVal sngScale As Single, ByVal sngZoom As Single, Optional ByVal sngTextScale As Single = 0)
            Me.g = g
            mptOrigin = ptOrigin
            msngScale = sngScale
            msngZoom = sngZoom
            msngTextScale = If(sngTextScale = 0, sngScale, sngTextScale)
        End Sub

        Public Sub DrawText(ByVal f As ReportField) Implements IPageCanvas.DrawText
            Using fnt As New Font("IPAGothic", f.FontSize * msngZoom, If(f.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point)
                Dim sz As SizeF = g.MeasureString(f.Text, fnt)
                Dim r As RectangleF = Place(f.Bounds, msngTextScale)
                Dim x As Single = If(f.Align = StringAlignment.Far, r.Right - sz.Width, If(f.Align = StringAlignment.Center, r.X + (r.Width - sz.Width) / 2, r.X))
                g.DrawString(f.Text, fnt, Brushes.Black, x, r.Y + (r.Height - sz.Height) / 2)
            End Using
        End Sub

        Public Sub DrawLine(ByVal f As ReportField) Implements IPageCanvas.DrawLine
            Dim r As RectangleF = Place(f.Bounds)
            g.DrawLine(Pens.Black, r.Left, r.Top, r.Right, r.Top)
        End Sub

        ''' <summary>A rectangle in points on the page, in the Graphics' units (sngScale of them a point, else the canvas's).</summary>
        Public Function Place(ByVal r As RectangleF, Optional ByVal sngScale As Single = 0) As RectangleF
            If sngScale = 0 Then sngScale = msngScale
            Return New RectangleF(mptOrigin.X + r.X * sngScale, mptOrigin.Y + r.Y * sngScale, r.Width * sngScale, r.Height * sngScale)
        End Function
    End Class

    ''' <summary>The document's printer: prints its pages, those of the PrintRange chosen.</summary>
    Public Class Printer
        Inherits PrintDocument
        Private ReadOnly mDoc As SectionDocument
        Private mintPage As Integer

        Friend Sub New(ByVal doc As SectionDocument)
            mDoc = doc
        End Sub

        Public Property PrinterName As String
            Get
                Return PrinterSettings.PrinterName
            End Get
            Set(ByVal value As String)
                PrinterSettings.PrinterName = value
            End Set
        End Property

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            mintPage = If(PrinterSettings.PrintRange = PrintRange.SomePages, PrinterSettings.FromPage - 1, 0)
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            Dim intLast As Integer = If(PrinterSettings.PrintRange = PrintRange.SomePages, PrinterSettings.ToPage, mDoc.PageList.Count) - 1
            mDoc.DrawPage(mintPage, New GdiCanvas(e.Graphics, PointF.Empty, 100 / 72, 72 / 100, 1))  ' lines in hundredths of an inch, text in points
            mintPage += 1
            e.HasMorePages = mintPage <= intLast
            MyBase.OnPrintPage(e)
        End Sub
    End Class

    Public Module PrintExtension
        ''' <summary>Prints the document's pages, after a print dialog when showPrintDialog.</summary>
        Public Sub Print(ByVal document As SectionDocument, ByVal showPrintDialog As Boolean, ByVal showPrintProgressDialog As Boolean, ByVal usePrintingThread As Boolean)
            If document.Pages.Count = 0 Then Exit Sub
            If showPrintDialog Then
                Using dlg As New PrintDialog With {.Document = document.Printer}
                    If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                End Using
            End If
            ' showPrintProgressDialog and usePrintingThread are ignored in this stub, so printing
            ' runs on the calling thread with no progress dialog. ActiveReports honours both
            ' arguments.
            document.Printer.Print()
        End Sub
    End Module

End Namespace

Namespace GrapeCity.ActiveReports.Viewer.Win

    Public Class ReportViewerSettings
        Friend Event ZoomChanged()
        Private msngZoom As Single = 1

        Public Property Zoom As Single
            Get
                Return msngZoom
            End Get
            Set(ByVal value As Single)
                If value <> msngZoom Then msngZoom = value : RaiseEvent ZoomChanged()
            End Set
        End Property
    End Class

    Public Class ViewerToolbar
        ''' <summary>
        ''' In this stub the ToolStrip starts empty, with no page, zoom or print buttons, unlike the
        ''' ActiveReports viewer toolbar.
        ''' </summary>
        Public ReadOnly Property ToolStrip As New ToolStrip
    End Class

    Public Class ViewerSidebar
        Public Property Width As Integer
        ''' <summary>
        ''' In this stub these panels are plain controls that are never added to the viewer, so
        ''' showing or hiding them changes nothing on screen, unlike the ActiveReports sidebar
        ''' panels.
        ''' </summary>
        Public ReadOnly Property ParametersPanel As New Control
        Public ReadOnly Property SearchPanel As New Control
        Public ReadOnly Property ThumbnailsPanel As New Control
        Public ReadOnly Property TocPanel As New Control
    End Class

    ''' <summary>Shows the document's pages one under another, at ReportViewer.Zoom, under its toolbar.</summary>
    Public Class Viewer
        Inherits UserControl
        Private WithEvents mDoc As SectionDocument
        Private WithEvents mSettings As New ReportViewerSettings
        ''' <summary>
        ''' In this stub nothing reads CurrentPage or PreviewPages, so setting them neither moves to
        ''' a page nor changes the layout as in the ActiveReports viewer.
        ''' </summary>
        Public Property CurrentPage As Integer
        Public Property PreviewPages As Integer
        Public ReadOnly Property Toolbar As New ViewerToolbar
        Public ReadOnly Property Sidebar As New ViewerSidebar

        Public Sub New()
            AutoScroll = True
            DoubleBuffered = True
            SetStyle(ControlStyles.Selectable, True)
            Controls.Add(Toolbar.ToolStrip)
        End Sub

        Public ReadOnly Property ReportViewer As ReportViewerSettings
            Get
                Return mSettings
            End Get
        End Property

        Public Property Document As SectionDocument
            Get
                Return mDoc
            End Get
            Set(ByVal value As SectionDocument)
                mDoc = value
                Relayout()
            End Set
        End Property

        Private ReadOnly Property PageScale As Single
            Get
                Return mSettings.Zoom * 96 / 72
            End Get
        End Property

        Private Sub Relayout() Handles mDoc.PagesChanged, mSettings.ZoomChanged
            Dim intPages As Integer = If(mDoc Is Nothing, 0, mDoc.Pages.Count)
            AutoScrollMinSize = New Size(CInt((SectionReport.PageWidth + 20) * PageScale), CInt(intPages * (SectionReport.PageHeight + 10) * PageScale) + Toolbar.ToolStrip.Height + 10)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mDoc Is Nothing Then Exit Sub
            For i As Integer = 0 To mDoc.Pages.Count - 1
                Dim canvas As New GdiCanvas(e.Graphics, New PointF(AutoScrollPosition.X + 10, AutoScrollPosition.Y + Toolbar.ToolStrip.Height + 10 + i * (SectionReport.PageHeight + 10) * PageScale), PageScale, mSettings.Zoom)
                Dim rctPage As RectangleF = canvas.Place(New RectangleF(0, 0, SectionReport.PageWidth, SectionReport.PageHeight))
                e.Graphics.FillRectangle(Brushes.White, rctPage)
                e.Graphics.DrawRectangle(Pens.Gray, rctPage.X, rctPage.Y, rctPage.Width, rctPage.Height)
                mDoc.DrawPage(i, canvas)
            Next
        End Sub
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Export.Pdf.Section

    ''' <summary>Writes a document's pages to a PDF file with PDFsharp, in Debian's IPA Gothic.</summary>
    Public Class PdfExport
        Public Property Pagination As Boolean

        Public Sub Export(ByVal document As SectionDocument, ByVal filePath As String)
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New IpaFontResolver
            Using pdf As New PdfDocument
                For i As Integer = 0 To document.Pages.Count - 1
                    Dim page As PdfPage = pdf.AddPage()
                    page.Width = XUnit.FromPoint(SectionReport.PageWidth)
                    page.Height = XUnit.FromPoint(SectionReport.PageHeight)
                    Using gfx As XGraphics = XGraphics.FromPdfPage(page)
                        document.DrawPage(i, New PdfCanvas(gfx))
                    End Using
                Next
                pdf.Save(filePath)
            End Using
        End Sub

        Private Class PdfCanvas
            Implements IPageCanvas
            Private ReadOnly gfx As XGraphics

            Public Sub New(ByVal gfx As XGraphics)
                Me.gfx = gfx
            End Sub

            Public Sub DrawText(ByVal f As ReportField) Implements IPageCanvas.DrawText
                Dim fnt As New XFont("IPAGothic", f.FontSize, If(f.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular), New XPdfFontOptions(PdfFontEncoding.Unicode))
                Dim fmt As New XStringFormat With {.LineAlignment = XLineAlignment.Center,
                    .Alignment = If(f.Align = StringAlignment.Far, XStringAlignment.Far, If(f.Align = StringAlignment.Center, XStringAlignment.Center, XStringAlignment.Near))}
                gfx.DrawString(f.Text, fnt, XBrushes.Black, New XRect(f.Bounds.X, f.Bounds.Y, f.Bounds.Width, f.Bounds.Height), fmt)
            End Sub

            Public Sub DrawLine(ByVal f As ReportField) Implements IPageCanvas.DrawLine
                gfx.DrawLine(XPens.Black, f.Bounds.Left, f.Bounds.Top, f.Bounds.Right, f.Bounds.Top)
            End Sub
        End Class

        Private Class IpaFontResolver
            Implements IFontResolver

            Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo("IPAGothic", bold, italic)
            End Function

            Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
                Return System.IO.File.ReadAllBytes("/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf")
            End Function
        End Class
    End Class

End Namespace
