' Checks step 4: the report that previews the merged flyer, saving it as a PDF or as pictures, and
' printing. ToPreview reaches step 4 and calls MergeTemplate, so Flyer.jpg and Flyer.bmp exist.
' OnFlyer maps a canvas rectangle into the 612x792 flyer, and DarkArea measures the dark pixels of
' Flyer.bmp; together they let tests check where things were drawn. SaveFlyer answers the save
' dialog with a given path.
Imports FlyerCreator

''' <summary>The preview, saving the flyer and printing it.</summary>
Public Class PreviewTests

    ''' <summary>
    ''' From the start to step 4 of the layout; then the flyer files are written again, as the
    ''' registered program keeps them (the licence check deletes them from an unregistered one).
    ''' </summary>
    Friend Shared Function ToPreview(ByVal layout As String) As frmMain
        Dim main As frmMain = LayoutTests.ToEnterData(layout)
        Click(main.btnNext)
        CallPrivate(main, "MergeTemplate")
        Return main
    End Function

    ''' <summary>A place on the portrait canvas of step 3 in the 612x792 flyer, mapped as the merge maps it.</summary>
    Friend Shared Function OnFlyer(ByVal main As frmMain, ByVal place As Rectangle) As Rectangle
        ' shown is the width that a 612:792 page takes when fitted to the canvas height less 2,
        ' and the page is centred, so its left edge lies half the spare width in. For example, a
        ' canvas 800 wide and 794 high gives shown = 612 and ratio 1, so a left of 100 maps to 100
        ' − 94 = 6.
        Dim shown As Long = CLng((main.PicEnterData.Height - 2) / (792 / 612))
        Dim ratio As Double = 612 / shown
        Return New Rectangle(CInt((place.Left - CLng((main.PicEnterData.Width - shown) / 2)) * ratio), CInt(place.Top * ratio), CInt(place.Width * ratio), CInt(place.Height * ratio))
    End Function

    ''' <summary>The smallest rectangle that holds the flyer's dark (text) pixels.</summary>
    Private Shared Function DarkArea() As Rectangle
        Dim left As Integer = Integer.MaxValue, top As Integer = Integer.MaxValue, right As Integer = -1, bottom As Integer = -1
        Using flyer As New Bitmap(Application.StartupPath & "/CurrentFlyer/Flyer.bmp")
            For y As Integer = 0 To flyer.Height - 1
                For x As Integer = 0 To flyer.Width - 1
                    ' Brightness below 0.3 counts as dark, which picks out the text on a light
                    ' background.
                    If flyer.GetPixel(x, y).GetBrightness() < 0.3 Then
                        left = Math.Min(left, x) : right = Math.Max(right, x)
                        top = Math.Min(top, y) : bottom = Math.Max(bottom, y)
                    End If
                Next
            Next
        End Using
        ' Adding 1 makes right and bottom exclusive, so a single dark pixel gives a 1x1 rectangle.
        Return Rectangle.FromLTRB(left, top, right + 1, bottom + 1)
    End Function

    <Fact>
    Public Sub TurnedLabelIsMergedAtItsOwnSizeAndLeavesNoCopyBehind()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = ToPreview("Sale.jpg")
        Dim upright As Rectangle = DarkArea()
        Click(main.btnBack)
        EditTests.Turn(main, main.PicEnterData.Controls("label2"), 180)
        Click(main.btnNext)
        CallPrivate(main, "MergeTemplate")
        Dim turned As Rectangle = DarkArea()
        ' A 180-degree turn keeps the label's size, so the dark area may differ by at most 3
        ' pixels in each direction.
        Assert.InRange(turned.Height, upright.Height - 3, upright.Height + 3)
        Assert.InRange(turned.Width, upright.Width - 3, upright.Width + 3)
        Click(main.btnBack)
        ' Back on step 3 the canvas still has three controls, so the merge left no turned copy on
        ' it.
        Assert.Equal(3, main.PicEnterData.Controls.Count)
    End Sub

    ''' <summary>Save on step 4, answering the save dialog with the file.</summary>
    Private Shared Sub SaveFlyer(ByVal main As frmMain, ByVal file As String)
        Answering(Sub(dialog) ChooseFile(dialog, file), Sub() Click(main.btnSave))
    End Sub

    <Fact>
    Public Sub PreviewShowsTheMergedFlyerInTheReportOfItsOrientation()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Click(main.btnNext)
        Assert.IsType(Of rptPortrait)(main.CrystalReportViewer1.ReportSource)
        ' The portrait report's page is 612x792, and before MergeTemplate no Flyer.jpg exists and
        ' printing is disabled.
        Assert.Equal(New Size(612, 792), main.CrystalReportViewer1.GetPage().Size)
        Assert.False(File.Exists(Application.StartupPath & "/CurrentFlyer/Flyer.jpg"))
        Assert.False(main.btnPrint.Enabled)
        ' The merge drew on a copy: the canvas still shows the bare background where the logo is.
        Dim logo As Rectangle = OnFlyer(main, main.PicEnterData.Controls("pictureBox1").Bounds)
        Dim canvas As Bitmap = CType(main.PicEnterData.BackgroundImage, Bitmap)
        Assert.Equal(Color.White.ToArgb(), canvas.GetPixel(logo.Left + logo.Width \ 2, logo.Top + logo.Height \ 2).ToArgb())
        Click(main.btnBack)
        Click(main.btnBack)
        Click(main.btnBack)
        ' Three Back clicks reach step 1, where the Meeting layout is chosen.
        main.lvLayouts.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Meeting.jpg").Selected = True
        Click(main.btnNext)
        Pump()
        Click(main.btnNext)
        Click(main.btnNext)
        Dim report As rptLandscape = Assert.IsType(Of rptLandscape)(main.CrystalReportViewer1.ReportSource)
        ' A landscape layout gets the landscape report, set to print landscape with a zero left
        ' margin on a 792x612 page.
        Assert.Equal(CrystalDecisions.Shared.PaperOrientation.Landscape, report.PrintOptions.PaperOrientation)
        Assert.Equal(0, report.PrintOptions.PageMargins.leftMargin)
        Assert.Equal(New Size(792, 612), main.CrystalReportViewer1.GetPage().Size)
    End Sub

    <Fact>
    Public Sub SavedPdfHasOnePageOfTheFlyersOrientation()
        If RanInProgramFolder(Me) Then Return
        Dim pdf As String = Path.Combine(Path.GetTempPath(), "flyer-test.pdf")
        File.Delete(pdf)
        Try
            Dim main As frmMain = ToPreview("Meeting.jpg")
            SaveFlyer(main, pdf)
            Dim text As String = File.ReadAllText(pdf)
            Assert.StartsWith("%PDF", text)
            ' A MediaBox 792 wide and 612 high is a landscape page, and /Count 1 means the
            ' document has one page.
            Assert.Matches("/MediaBox ?\[0 0 792 612\]", text)
            Assert.Matches("/Count 1\b", text)
        Finally
            File.Delete(pdf)
        End Try
    End Sub

    <Fact>
    Public Sub SavedPicturesHaveTheFlyersSizeInEachFormat()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = ToPreview("Sale.jpg")
        For Each format As Imaging.ImageFormat In {Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Gif, Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Tiff}
            ' The extension is the lower-case format name, except for JPEG, which uses jpg; for
            ' example, flyer-test.gif or flyer-test.tiff.
            Dim file As String = Path.Combine(Path.GetTempPath(), "flyer-test." & If(format.Equals(Imaging.ImageFormat.Jpeg), "jpg", format.ToString().ToLower()))
            IO.File.Delete(file)
            Try
                SaveFlyer(main, file)
                Using saved As Image = Image.FromFile(file)
                    ' RawFormat shows the file was encoded in the chosen format, not merely given
                    ' its extension.
                    Assert.Equal(format, saved.RawFormat)
                    Assert.Equal(New Size(612, 792), saved.Size)
                End Using
            Finally
                IO.File.Delete(file)
            End Try
        Next
        ' An extension typed in capitals is saved all the same.
        Dim capitals As String = Path.Combine(Path.GetTempPath(), "FLYER-TEST.BMP")
        SaveFlyer(main, capitals)
        Assert.True(File.Exists(capitals))
        File.Delete(capitals)
    End Sub

    <Fact>
    Public Sub PrintPutsOnePageOnTheDefaultPrinter()
        If RanInProgramFolder(Me) Then Return
        Dim printed As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Directory.CreateDirectory(printed)
        Dim before As Integer = Directory.GetFiles(printed).Length
        Dim main As frmMain = ToPreview("Sale.jpg")
        Click(main.btnPrint)
        Dim until As Date = Date.Now.AddSeconds(20)
        ' Polls every 200 ms for up to 20 seconds until a new file appears in the PDF folder under
        ' the user profile, where this test expects the default printer to write.
        While Directory.GetFiles(printed).Length = before AndAlso Date.Now < until
            Threading.Thread.Sleep(200)
        End While
        Assert.Equal(before + 1, Directory.GetFiles(printed).Length)
    End Sub
End Class
