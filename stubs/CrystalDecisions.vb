' Stand-in for Crystal Reports (CrystalDecisions.*), which cannot be had here: only the members
' that the flyer program calls. A report holds the flyer picture bound through SetDataSource (the
' Photo bytes of its first row); the viewer shows it, ExportToDisk writes it as a PDF page through
' PDFsharp, and PrintReport prints it on the default printer through System.Drawing.Printing.
Imports System.IO
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace Global.CrystalDecisions.Shared

    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    ''' <summary>Page margins in twips (1/1440 inch), as the report keeps them.</summary>
    Public Structure PageMargins
        Public leftMargin As Integer
        Public topMargin As Integer
        Public rightMargin As Integer
        Public bottomMargin As Integer
    End Structure

End Namespace

Namespace Global.CrystalDecisions.ReportSource
End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class PrintOptions
        Private _margins As CrystalDecisions.Shared.PageMargins
        Public PaperOrientation As CrystalDecisions.Shared.PaperOrientation

        ''' <summary>A copy of the margins; ApplyPageMargins sets them.</summary>
        Public ReadOnly Property PageMargins() As CrystalDecisions.Shared.PageMargins
            Get
                Return _margins
            End Get
        End Property

        Public Sub ApplyPageMargins(ByVal margins As CrystalDecisions.Shared.PageMargins)
            _margins = margins
        End Sub
    End Class

    ''' <summary>A report whose one page shows the picture of the data source's first row.</summary>
    Public Class ReportClass
        Public ReadOnly PrintOptions As New PrintOptions
        Private _photo As Byte()

        Public Sub New(ByVal orientation As CrystalDecisions.Shared.PaperOrientation)
            PrintOptions.PaperOrientation = orientation
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            _photo = CType(dataSet.Tables(0).Rows(0)("Photo"), Byte())
        End Sub

        ''' <summary>The bound picture, or Nothing before SetDataSource.</summary>
        Public Function GetPicture() As Image
            If _photo Is Nothing Then Return Nothing
            Return Image.FromStream(New MemoryStream(_photo))
        End Function

        Public ReadOnly Property IsLandscape() As Boolean
            Get
                Return PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape
            End Get
        End Property

        ''' <summary>Writes one Letter page, turned by the paper orientation, with the picture inside the margins.</summary>
        Public Sub ExportToDisk(ByVal formatType As CrystalDecisions.Shared.ExportFormatType, ByVal fileName As String)
            Dim document As New PdfDocument
            Dim page As PdfPage = document.AddPage()
            page.Width = XUnit.FromPoint(If(IsLandscape, 792, 612))
            page.Height = XUnit.FromPoint(If(IsLandscape, 612, 792))
            Dim m As CrystalDecisions.Shared.PageMargins = PrintOptions.PageMargins
            Using gfx As XGraphics = XGraphics.FromPdfPage(page), stream As New MemoryStream(_photo)
                gfx.DrawImage(XImage.FromStream(stream), m.leftMargin / 20, m.topMargin / 20, _
                              page.Width.Point - (m.leftMargin + m.rightMargin) / 20, page.Height.Point - (m.topMargin + m.bottomMargin) / 20)
            End Using
            document.Save(fileName)
        End Sub

        ''' <summary>Prints the page on the default printer.</summary>
        Public Sub PrintToPrinter()
            Dim picture As Image = GetPicture()
            Using document As New PrintDocument
                Dim m As CrystalDecisions.Shared.PageMargins = PrintOptions.PageMargins
                document.DefaultPageSettings.Landscape = IsLandscape
                ' Margins are in hundredths of an inch here.
                document.DefaultPageSettings.Margins = New Margins(CInt(m.leftMargin / 14.4), CInt(m.rightMargin / 14.4), CInt(m.topMargin / 14.4), CInt(m.bottomMargin / 14.4))
                AddHandler document.PrintPage, Sub(sender As Object, e As PrintPageEventArgs) e.Graphics.DrawImage(picture, e.MarginBounds)
                document.Print()
            End Using
        End Sub
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    ''' <summary>Shows its report's page at the zoom in percent, scrolling where it is larger than the view.</summary>
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private _zoom As Integer = 100
        Public Property ReportSource As Object
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property DisplayStatusBar As Boolean
        Public Property ShowGotoPageButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowPageNavigateButtons As Boolean
        Public Property ShowTextSearchButton As Boolean
        Public Property ShowExportButton As Boolean = True
        Public Property ShowPrintButton As Boolean = True

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Sub Zoom(ByVal percent As Integer)
            _zoom = percent
            Invalidate()
        End Sub

        ''' <summary>The report's page as it is drawn, or Nothing when nothing is bound.</summary>
        Public Function GetPage() As Image
            Dim report As CrystalDecisions.CrystalReports.Engine.ReportClass = TryCast(ReportSource, CrystalDecisions.CrystalReports.Engine.ReportClass)
            If report Is Nothing Then Return Nothing
            Return report.GetPicture()
        End Function

        Public Sub PrintReport()
            CType(ReportSource, CrystalDecisions.CrystalReports.Engine.ReportClass).PrintToPrinter()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim page As Image = GetPage()
            If page Is Nothing Then Return
            Dim size As New Size(page.Width * _zoom \ 100, page.Height * _zoom \ 100)
            AutoScrollMinSize = size
            e.Graphics.DrawImage(page, New Rectangle(AutoScrollPosition, size))
            page.Dispose()
        End Sub
    End Class

End Namespace
