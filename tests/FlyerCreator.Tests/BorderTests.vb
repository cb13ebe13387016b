' Drives the border dialog from step 3 of the Sale layout and checks what it leaves on the canvas.
' Each test picks a control through DynaClick, opens the dialog with btnBorder and answers it
' through Border. Every border is applied twice, so the Single() lookups show that a repeat
' replaces the border instead of adding one. The picture test checks the frame's bounds, z-order
' and written bitmap, the label test checks the stored width and the merged flyer's pixels, and
' the cancel test checks that the three controls stay as they were.
Imports FlyerCreator

''' <summary>The border dialog puts a border round the picked picture or label.</summary>
Public Class BorderTests

    ''' <summary>
    ''' Picks the object and answers the border dialog with the button of that caption, after
    ''' typing the text border's width if one is given.
    ''' </summary>
    Private Shared Sub Border(ByVal main As frmMain, ByVal target As Control, ByVal answer As String, Optional ByVal textWidth As String = Nothing)
        main.DynaClick(target, EventArgs.Empty)
        Answering(Sub(dialog)
                      ' The width is typed before the button is pressed, so the dialog holds it
                      ' when the answer is handled; the cast expects the window being answered to
                      ' be the border dialog.
                      If textWidth IsNot Nothing Then CType(dialog, frmEffectsBorder).cmbTextBorderWidth.Text = textWidth
                      Press(dialog, answer)
                  End Sub, Sub() Click(main.btnBorder))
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
        ' The logo is 135x135 in the Sale layout, so inflating by 4 on each side gives a 143x143
        ' frame, the size the written bitmap is checked for below.
        expected.Inflate(4, 4)
        Assert.Equal(expected, frame.Bounds)
        ' A higher child index lies further back in the z-order, so the frame sits behind the
        ' picture.
        Assert.True(main.PicEnterData.Controls.GetChildIndex(frame) > main.PicEnterData.Controls.GetChildIndex(logo))
        Assert.Matches("/Pictures/ShadesAndBorders/pictureBox1_Border\d+\.bmp$", frame.ImageLocation)
        Using written As New Bitmap(frame.ImageLocation)
            Assert.Equal(New Size(143, 143), written.Size)
        End Using
    End Sub

    <Fact>
    Public Sub BorderOnALabelIsMergedEvenlyRoundItsText()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim subtitle As Control = main.PicEnterData.Controls("label2")
        Border(main, subtitle, "OK")
        Border(main, subtitle, "OK", "9")
        Dim frame As Control = main.PicEnterData.Controls.Find("label2_TextBorder", True).Single()
        Assert.Equal(9, CInt(frame.Tag))
        Assert.Equal(subtitle.Bounds, frame.Bounds)
        Click(main.btnNext)
        CallPrivate(main, "MergeTemplate")
        Dim area As Rectangle = PreviewTests.OnFlyer(main, subtitle.Bounds)
        Dim middle As New Point(area.Left + area.Width \ 2, area.Top + area.Height \ 2)
        Using flyer As New Bitmap(Application.StartupPath & "/CurrentFlyer/Flyer.bmp")
            ' With a 9-pixel border, 4 pixels outside the text area falls on the silver band and
            ' 14 pixels falls past it; all four sides are sampled at their middles and must agree.
            For Each outside As Integer In {4, 14}
                Dim sides() As Color = {flyer.GetPixel(area.Left - outside, middle.Y), flyer.GetPixel(area.Right + outside, middle.Y), _
                                        flyer.GetPixel(middle.X, area.Top - outside), flyer.GetPixel(middle.X, area.Bottom + outside)}
                Assert.All(sides, Sub(c) Assert.Equal(outside = 4, c.ToArgb() = Color.Silver.ToArgb()))
            Next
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
