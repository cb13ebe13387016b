Imports FlyerCreator

''' <summary>Job 6: the border dialog puts a border round the picked picture or label.</summary>
Public Class BorderTests

    ''' <summary>Picks the object and answers the border dialog with the button of that caption.</summary>
    Private Shared Sub Border(ByVal main As frmMain, ByVal target As Control, ByVal answer As String)
        main.DynaClick(target, EventArgs.Empty)
        Answering(Sub(dialog) Press(dialog, answer), Sub() Click(main.btnBorder))
    End Sub

    <Fact>
    Public Sub BorderOnAPictureIsOnePictureBehindItLargerByTheWidth()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim logo As Control = main.PicEnterData.Controls("pictureBox1")
        Border(main, logo, "OK")
        Border(main, logo, "OK")
        Dim frame As PictureBox = CType(main.PicEnterData.Controls.Find("pictureBox1_Border", True).Single(), PictureBox)
        Dim expected As Rectangle = logo.Bounds
        expected.Inflate(4, 4)
        Assert.Equal(expected, frame.Bounds)
        Assert.True(main.PicEnterData.Controls.GetChildIndex(frame) > main.PicEnterData.Controls.GetChildIndex(logo))
        Assert.Matches("/Pictures/ShadesAndBorders/pictureBox1_Border\d+\.bmp$", frame.ImageLocation)
        Using written As New Bitmap(frame.ImageLocation)
            Assert.Equal(New Size(143, 143), written.Size)
        End Using
    End Sub

    <Fact>
    Public Sub BorderOnALabelKeepsItsWidthInTagAndIsMerged()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim subtitle As Control = main.PicEnterData.Controls("label2")
        Border(main, subtitle, "OK")
        Border(main, subtitle, "OK")
        Dim frame As Control = main.PicEnterData.Controls.Find("label2_TextBorder", True).Single()
        Assert.Equal(4, CInt(frame.Tag))
        Dim expected As Rectangle = subtitle.Bounds
        expected.Inflate(4, 4)
        Assert.Equal(expected, frame.Bounds)
        Click(main.btnNext)
        ' The border merge draws only borders, shades and pictures, so silver here is the border.
        Using merged As New Bitmap(Application.StartupPath & "/CurrentFlyer/bg1.bmp")
            Dim silver As Integer = 0
            For x As Integer = 0 To merged.Width - 1 Step 3
                For y As Integer = 0 To merged.Height - 1 Step 3
                    If merged.GetPixel(x, y).ToArgb() = Color.Silver.ToArgb() Then silver += 1
                Next
            Next
            Assert.InRange(silver, 500, 2000)
        End Using
    End Sub

    <Fact>
    Public Sub CancelLeavesTheCanvasAsItWas()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Border(main, main.PicEnterData.Controls("label1"), "Cancel")
        Border(main, main.PicEnterData.Controls("pictureBox1"), "Cancel")
        Assert.Equal(3, main.PicEnterData.Controls.Count)
    End Sub
End Class
