' Exercises editing on the step-3 canvas of the Sale layout: picking, the property grid, adding
' and removing objects, typing into a label, turning with the angle slider, z-order from the
' context menu, and shading. Tests call the form's handlers directly (DynaClick, DynaDblClick,
' TextBoxKeyPress, or private ones through CallPrivate) instead of raising real input. Turn is
' shared with the preview tests, so it must leave the object picked and the slider at the given
' angle. The canvas starts with label1, label2 and pictureBox1, and several counts below rely on
' those three.
Imports System.ComponentModel
Imports FlyerCreator

''' <summary>Editing the objects on the Enter Data canvas, and their shading.</summary>
Public Class EditTests

    Private Shared Function Names(ByVal main As frmMain) As String()
        ' Sorted names let two canvases be compared whatever their child order, which adding and
        ' removing a control can change.
        Return main.PicEnterData.Controls.Cast(Of Control).Select(Function(c) c.Name).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>The properties that the grid shows, by name.</summary>
    Private Shared Function GridProperties(ByVal grid As PropertyGrid) As Dictionary(Of String, GridItem)
        ' The grid's items form a tree, so the code climbs from the selected item to the
        ' parentless root to reach every category.
        Dim root As GridItem = grid.SelectedGridItem
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        Dim shown As New Dictionary(Of String, GridItem)
        ' Only two levels are read, categories and then their properties, so nested sub-properties
        ' such as a font's parts are left out; a name seen twice keeps the last item.
        For Each category As GridItem In root.GridItems
            For Each item As GridItem In category.GridItems
                shown(item.PropertyDescriptor.Name) = item
            Next
        Next
        Return shown
    End Function

    <Fact>
    Public Sub PickedObjectIsEditedLiveInThePropertyGrid()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim title As Control = main.PicEnterData.Controls("label1")
        main.DynaClick(title, EventArgs.Empty)
        Pump(200)
        Dim shown As Dictionary(Of String, GridItem) = GridProperties(main.PropertyGrd)
        ' For a label the grid offers just these nine properties, not everything a Label has.
        Assert.Equal({"AccessibleName", "BackColor", "Font", "ForeColor", "Image", "Location", "Size", "Text", "TextAlign"}, shown.Keys.OrderBy(Function(n) n).ToArray())
        ' Setting the value through the descriptor is what an edit in the grid does, and the label
        ' on the canvas must change at once.
        shown("Text").PropertyDescriptor.SetValue(main.PropertyGrd.SelectedObject, "HALF PRICE")
        Assert.Equal("HALF PRICE", title.Text)
        Assert.Equal("Title <<Text>>", main.CmbProperties.Text)
        ' Choosing an entry in the combo box switches the grid to that object, and a picture
        ' brings properties of its own, such as SizeMode.
        main.CmbProperties.SelectedItem = "Logo <<Picture>>"
        Pump(200)
        Assert.Same(main.PicEnterData.Controls("pictureBox1"), main.PropertyGrd.SelectedObject)
        Assert.Contains("SizeMode", GridProperties(main.PropertyGrd).Keys)
    End Sub

    <Fact>
    Public Sub AddTextThenRemoveLeavesTheCanvasAsBefore()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim before As String() = Names(main)
        Click(main.btnAddtext)
        ' Adding text makes a fourth control and a fourth combo entry, and the new object becomes
        ' the picked one.
        Assert.Equal(4, main.PicEnterData.Controls.Count)
        Assert.Equal(4, main.CmbProperties.Items.Count)
        Assert.Equal("Text <<Text>>", main.CmbProperties.Text)
        Click(main.btnRemove)
        Assert.Equal(before, Names(main))
        Assert.Equal(3, main.CmbProperties.Items.Count)
    End Sub

    <Fact>
    Public Sub RemoveWithNothingPickedOnlyTellsSo()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim messages As List(Of String) = Answering(Sub(box) Press(box, "OK"), Sub() Click(main.btnRemove))
        Assert.Equal({"Select Some Control to Delete"}, messages)
        Assert.Equal(3, main.PicEnterData.Controls.Count)
    End Sub

    <Fact>
    Public Sub AddedImageIsPickedAndDoubleClickOpensAPictureIntoIt()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Click(main.btnImage)
        Dim added As PictureBox = CType(main.PicEnterData.Controls("pictureBox2"), PictureBox)
        Assert.Equal(Application.StartupPath & "/Blank.jpg", added.ImageLocation)
        Assert.Equal("Picture <<Picture>>", main.CmbProperties.Text)
        Dim logo As String = Application.StartupPath & "/Pictures/Logo.jpg"
        Answering(Sub(dialog) ChooseFile(dialog, logo), Sub() main.DynaDblClick(added, EventArgs.Empty))
        Pump()
        Assert.Equal(logo, added.ImageLocation)
        Assert.Equal(New Size(128, 128), added.Image.Size)
    End Sub

    <Fact>
    Public Sub DoubleClickedLabelTakesTheTypedTextOnEnter()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim subtitle As Control = main.PicEnterData.Controls("label2")
        main.DynaDblClick(subtitle, EventArgs.Empty)
        ' Double-clicking a label puts a control named Text1 on the canvas that holds the label's
        ' text.
        Dim editor As Control = main.PicEnterData.Controls("Text1")
        Assert.Equal("This weekend only", editor.Text)
        editor.Text = "Sunday only"
        ' Character 13 is Enter, which copies the text to the label and removes the editor.
        main.TextBoxKeyPress(editor, New KeyPressEventArgs(ChrW(13)))
        Assert.Equal("Sunday only", subtitle.Text)
        Assert.Null(main.PicEnterData.Controls("Text1"))
        ' Typing goes on until a click elsewhere takes the focus: the last key typed is kept too.
        main.DynaDblClick(subtitle, EventArgs.Empty)
        editor = main.PicEnterData.Controls("Text1")
        ' Any other key leaves the editor open; losing focus then commits whatever text it holds.
        main.TextBoxKeyPress(editor, New KeyPressEventArgs("s"c))
        editor.Text = "Sunday only!"
        main.TextBoxLostFocus(editor, EventArgs.Empty)
        Assert.Equal("Sunday only!", subtitle.Text)
        Assert.Null(main.PicEnterData.Controls("Text1"))
    End Sub

    ''' <summary>Turns the picked label with the slider to angle and lets it paint.</summary>
    Friend Shared Sub Turn(ByVal main As frmMain, ByVal label As Control, ByVal angle As Integer)
        main.DynaClick(label, EventArgs.Empty)
        ' The Scroll handler is invoked before Value is set, the same order the logo step of the
        ' slider test uses.
        CallPrivate(main, "SlideAngle_Scroll", main.SlideAngle, EventArgs.Empty)
        main.SlideAngle.Value = angle
        Pump(300)
    End Sub

    <Fact>
    Public Sub SliderTurnsThePickedLabelAndPicture()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim title As Control = main.PicEnterData.Controls("label1")
        Turn(main, title, 45)
        ' The angle is kept as text in AccessibleDescription and the original text in Tag; at 45
        ' degrees the label becomes a square.
        Assert.Equal("45", title.AccessibleDescription)
        Assert.Equal("BIG SALE", title.Tag)
        Assert.Equal(title.Width, title.Height)
        Dim logo As PictureBox = CType(main.PicEnterData.Controls("pictureBox1"), PictureBox)
        main.DynaClick(logo, EventArgs.Empty)
        ' Picking another object puts the slider back to that object's angle, which is 0 for the
        ' unturned logo.
        Assert.Equal(0, main.SlideAngle.Value)
        CallPrivate(main, "SlideAngle_Scroll", main.SlideAngle, EventArgs.Empty)
        main.SlideAngle.Value = 45
        Assert.Equal("45", logo.AccessibleDescription)
        ' The turned image holds the whole 135-pixel logo, so its width is near the diagonal, 135
        ' × √2 ≈ 190.9, hence the 190–192 range.
        Assert.InRange(logo.Image.Width, 190, 192)
    End Sub

    <Fact>
    Public Sub LabelTurnedBackToZeroReturnsToItsPlace()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Click(main.btnAddtext)
        Dim tall As Control = main.PicEnterData.Controls("label3")
        tall.Text = "I"
        tall.Font = New Font("Arial", 48)
        tall.Location = New Point(300, 400)
        Pump(200)
        ' One tall letter makes this label taller than wide, the opposite shape to the wide title,
        ' so the loop turns both shapes.
        Assert.True(tall.Height > tall.Width)
        Dim title As Control = main.PicEnterData.Controls("label1")
        For Each label As Control In {title, tall}
            Dim place As Point = label.Location
            ' Two rounds show that the label keeps its place after repeated turns, not only after
            ' the first one.
            For Each round As Integer In {1, 2}
                Turn(main, label, 45)
                Assert.Equal(label.Width, label.Height)
                Turn(main, label, 0)
                Assert.Equal(place, label.Location)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ClickOnTheCanvasTurnsThePickedObjectUpToTheSlidersEnd()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Turn(main, main.PicEnterData.Controls("label1"), main.SlideAngle.Maximum - 1)
        ' The slider starts one below Maximum, so two clicks on the empty canvas try to go one
        ' step past it; the value and the stored angle must stop at Maximum.
        CallPrivate(main, "PicEnterData_Click", main.PicEnterData, EventArgs.Empty)
        CallPrivate(main, "PicEnterData_Click", main.PicEnterData, EventArgs.Empty)
        Assert.Equal(main.SlideAngle.Maximum, main.SlideAngle.Value)
        Assert.Equal(CStr(main.SlideAngle.Maximum), main.PicEnterData.Controls("label1").AccessibleDescription)
    End Sub

    <Fact>
    Public Sub ContextMenuBringsToFrontAndSendsToBack()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim subtitle As Control = main.PicEnterData.Controls("label2")
        main.DynaClick(subtitle, EventArgs.Empty)
        main.MenuBringToFront.PerformClick()
        ' Index 0 is the front of the z-order and, with three controls, index 2 is the back; the
        ' form records the side as "1" or "0" in AccessibleDefaultActionDescription.
        Assert.Equal(0, main.PicEnterData.Controls.GetChildIndex(subtitle))
        Assert.Equal("1", subtitle.AccessibleDefaultActionDescription)
        main.MenuSendToBack.PerformClick()
        Assert.Equal(2, main.PicEnterData.Controls.GetChildIndex(subtitle))
        Assert.Equal("0", subtitle.AccessibleDefaultActionDescription)
    End Sub

    ''' <summary>Shades the picked object through the shading dialog, answered with OK.</summary>
    Private Shared Sub Shade(ByVal main As frmMain, ByVal target As Control)
        main.DynaClick(target, EventArgs.Empty)
        Answering(Sub(dialog) Press(dialog, "OK"), Sub() Click(main.btnShadding))
    End Sub

    <Fact>
    Public Sub ShadingPutsOneShadeBehindALabelOrAPicture()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        Dim title As Control = main.PicEnterData.Controls("label1")
        Shade(main, title)
        Shade(main, title)
        Dim textShade As Control = main.PicEnterData.Controls.Find("label1_TextShade", True).Single()
        ' A text shade sits 4 pixels right and down from the label and lies behind it in the
        ' z-order.
        Assert.Equal(New Point(title.Left + 4, title.Top + 4), textShade.Location)
        Assert.True(main.PicEnterData.Controls.GetChildIndex(textShade) > main.PicEnterData.Controls.GetChildIndex(title))
        Dim logo As Control = main.PicEnterData.Controls("pictureBox1")
        Shade(main, logo)
        Shade(main, logo)
        Dim pictureShade As PictureBox = CType(main.PicEnterData.Controls.Find("pictureBox1_Shade", True).Single(), PictureBox)
        ' A picture shade keeps the picture's size, moved by the same 4 pixels, and its image is a
        ' file on disk.
        Assert.Equal(New Rectangle(logo.Left + 4, logo.Top + 4, logo.Width, logo.Height), pictureShade.Bounds)
        Assert.True(File.Exists(pictureShade.ImageLocation))
        ' Three original controls plus one shade for each object make five, so shading twice did
        ' not add a second shade.
        Assert.Equal(5, main.PicEnterData.Controls.Count)
    End Sub
End Class
