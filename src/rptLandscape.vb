''' <summary>
''' The flyer report on a landscape page: one page showing the merged flyer picture.
''' </summary>
Public Class rptLandscape
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(CrystalDecisions.Shared.PaperOrientation.Landscape)
    End Sub
End Class
