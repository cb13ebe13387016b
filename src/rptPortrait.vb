''' <summary>
''' The flyer report on a portrait page: one page showing the merged flyer picture.
''' </summary>
Public Class rptPortrait
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New(CrystalDecisions.Shared.PaperOrientation.Portrait)
    End Sub
End Class
