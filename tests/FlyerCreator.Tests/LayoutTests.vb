' Checks that a layout's objects are built from its rows in the tblLayoutObjects table of
' Flyers.mdb, and that saving on step 3 writes rows and a thumbnail that step 1 can list and load
' again. Query reads rows back through the sqlite3 command-line tool, outside the program. Tests
' that save wrap their body in SavingMyTest, which copies the database aside first and restores it
' in a Finally, so the saved rows and the My Test thumbnail are gone after the test. ToEnterData
' is the shared route to step 3 that the other test classes use.
Imports FlyerCreator

''' <summary>A layout's objects come from Flyers.mdb, and Save as layout writes them.</summary>
Public Class LayoutTests

    Private Shared ReadOnly Database As String = Application.StartupPath & "/Flyers.mdb"

    ''' <summary>Answers a query on Flyers.mdb through the sqlite3 tool.</summary>
    Private Shared Function Query(ByVal sql As String) As String
        ' The database path and the SQL are each wrapped in double quotes, so the SQL itself must
        ' not contain one; the output is trimmed, so a count comes back as a bare number such as
        ' "3".
        Dim start As New Diagnostics.ProcessStartInfo("sqlite3", """" & Database & """ """ & sql & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using tool As Diagnostics.Process = Diagnostics.Process.Start(start)
            ' Standard output is read to the end before WaitForExit, so a large result cannot fill
            ' the pipe and leave both processes waiting.
            Dim result As String = tool.StandardOutput.ReadToEnd().Trim()
            tool.WaitForExit()
            Return result
        End Using
    End Function

    ''' <summary>Runs test, then puts back Flyers.mdb and removes the layout "My Test" that it saved.</summary>
    Private Shared Sub SavingMyTest(ByVal test As Action)
        ' Passing True overwrites any .bak left from an earlier run.
        File.Copy(Database, Database & ".bak", True)
        Try
            test()
        Finally
            ' Restoring in Finally puts the rows back even when an assertion inside test fails.
            File.Copy(Database & ".bak", Database, True)
            File.Delete(Database & ".bak")
            File.Delete(Application.StartupPath & "/Layouts/Business/My Test.jpg")
        End Try
    End Sub

    ''' <summary>From the start, to step 3 of the layout of that file name.</summary>
    Friend Shared Function ToEnterData(ByVal layout As String) As frmMain
        Dim main As frmMain = StartMain()
        StartTests.ToBackgrounds(main, layout)
        Click(main.btnNext)
        Return main
    End Function

    ''' <summary>Save on step 3, naming the layout in the save dialog; returns the messages shown.</summary>
    Private Shared Function SaveAs(ByVal main As frmMain, ByVal name As String, ByVal overwrite As String) As List(Of String)
        ' Three kinds of window may appear: the save dialog, an overwrite question answered with
        ' overwrite, or any other message, which is a refusal. After OK on a refusal the save
        ' dialog is still open, so it is cancelled and no dialog is left behind.
        Return Answering(Sub(window)
                             If TypeOf window Is frmSaveLayout Then
                                 Dim save As frmSaveLayout = CType(window, frmSaveLayout)
                                 save.lstTemplates.SelectedItem = "Business"
                                 save.txtTemplateName.Text = name
                                 Press(save, "Save")
                             ElseIf TextOf(window).Contains("Overwrite") Then
                                 Press(window, overwrite)
                             Else
                                 Press(window, "OK")
                                 Press(Application.OpenForms.OfType(Of frmSaveLayout).First(), "Cancel")
                             End If
                         End Sub, Sub() Click(main.btnSave))
    End Function

    <Fact>
    Public Sub LayoutRowsLoadAsControlsWithTheirStoredValues()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = ToEnterData("Sale.jpg")
        Dim title As Label = CType(main.PicEnterData.Controls("label1"), Label)
        Assert.Equal("BIG SALE", title.Text)
        Assert.Equal(28, title.Font.Size)
        Assert.True(title.Font.Bold)
        Assert.Equal(Color.FromArgb(204, 0, 0).ToArgb(), title.ForeColor.ToArgb())
        Assert.Equal(New Point(180, 40), title.Location)
        Assert.Equal(ContentAlignment.MiddleCenter, title.TextAlign)
        Dim logo As PictureBox = CType(main.PicEnterData.Controls("pictureBox1"), PictureBox)
        Assert.Equal(PictureBoxSizeMode.StretchImage, logo.SizeMode)
        Assert.Equal(New Rectangle(230, 180, 135, 135), logo.Bounds)
        Assert.Equal(Application.StartupPath & "/Pictures/Logo.jpg", logo.ImageLocation)
        ' The combo box lists one entry per object, labelled as <<Text>> or <<Picture>> by kind;
        ' sorting makes the comparison ignore order.
        Assert.Equal({"Logo <<Picture>>", "Subtitle <<Text>>", "Title <<Text>>"}, main.CmbProperties.Items.Cast(Of Object).Select(Function(o) o.ToString()).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub PictureWithoutStoredPathShowsTheBlankPicture()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = ToEnterData("Party.jpg")
        Dim photo As PictureBox = CType(main.PicEnterData.Controls("pictureBox1"), PictureBox)
        ' The Party layout's picture row has no stored path, so the program's Blank.jpg is shown
        ' instead and an image is still loaded.
        Assert.Equal(Application.StartupPath & "/Blank.jpg", photo.ImageLocation)
        Assert.NotNull(photo.Image)
    End Sub

    <Fact>
    Public Sub SavedLayoutIsListedOnStepOneAndLoadsItsObjects()
        If RanInProgramFolder(Me) Then Return
        SavingMyTest(Sub()
                         Dim main As frmMain = ToEnterData("Sale.jpg")
                         Click(main.btnAddtext)
                         ' The added control's name is whatever remains once the three loaded
                         ' names are removed; Single() throws if adding made more than one.
                         Dim added As String = main.PicEnterData.Controls.Cast(Of Control).Select(Function(c) c.Name).Except({"label1", "label2", "pictureBox1"}).Single()
                         SaveAs(main, "My Test", "Yes")
                         ' Four rows are the three objects of Sale plus the added text, all filed
                         ' under the new layout's path.
                         Assert.Equal("4", Query("select count(*) from tblLayoutObjects where LayoutPath = '/Layouts/Business/My Test.jpg'"))
                         Using thumb As New Bitmap(Application.StartupPath & "/Layouts/Business/My Test.jpg")
                             Assert.Equal(New Size(99, 100), thumb.Size)
                         End Using
                         ' Two Back clicks return to step 1, where Business is chosen and the
                         ' saved layout is selected; lvLayouts_Click is invoked directly because
                         ' setting Selected does not raise a click.
                         Click(main.btnBack)
                         Click(main.btnBack)
                         main.lstLayoutCategory.SelectedItem = "Business"
                         main.lvLayouts.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "My Test.jpg").Selected = True
                         CallPrivate(main, "lvLayouts_Click", main.lvLayouts, EventArgs.Empty)
                         Click(main.btnNext)
                         Pump()
                         Click(main.btnNext)
                         Assert.Equal(4, main.PicEnterData.Controls.Count)
                         ' The reloaded control keeps the added name and its default text, so both
                         ' survive the trip through the rows.
                         Assert.Equal("Text", main.PicEnterData.Controls(added).Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SavingUnderAnExistingNameReplacesItsRows()
        If RanInProgramFolder(Me) Then Return
        SavingMyTest(Sub()
                         Dim main As frmMain = ToEnterData("Sale.jpg")
                         SaveAs(main, "My Test", "Yes")
                         ' The second save meets the existing name and is answered Yes; the count
                         ' stays 3, so the old rows were replaced and not appended.
                         Dim messages As List(Of String) = SaveAs(main, "My Test", "Yes")
                         Assert.Contains(messages, Function(m) m.Contains("Already Exist"))
                         Assert.Equal("3", Query("select count(*) from tblLayoutObjects where LayoutPath = '/Layouts/Business/My Test.jpg'"))
                         ' Save again, then Cancel: nothing more is written.
                         Answering(Sub(window) Press(window, "Cancel"), Sub() Click(main.btnSave))
                         Assert.Equal("3", Query("select count(*) from tblLayoutObjects where LayoutPath = '/Layouts/Business/My Test.jpg'"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub NameWithReservedCharacterOrBlankIsRefusedAndNothingWritten()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = ToEnterData("Sale.jpg")
        Dim rows As String = Query("select count(*) from tblLayoutObjects")
        ' Each refused name shows a message and writes nothing; the table's total count and the
        ' Business folder's files are compared with how they were before.
        Dim messages As List(Of String) = SaveAs(main, "a:b", "No")
        Assert.Contains(messages, Function(m) m.Contains("cannot contain"))
        messages = SaveAs(main, "  ", "No")
        Assert.Contains(messages, Function(m) m.Contains("Enter a name"))
        Assert.Equal(rows, Query("select count(*) from tblLayoutObjects"))
        ' A thumbnail written for either name would begin with "a" or a space, so no such file may
        ' exist.
        Assert.Empty(Directory.GetFiles(Application.StartupPath & "/Layouts/Business", "a*"))
        Assert.Empty(Directory.GetFiles(Application.StartupPath & "/Layouts/Business", " *"))
    End Sub

    <Fact>
    Public Sub PictureWithAnApostropheInItsPathLoadsAndOneWithoutAPathIsSaved()
        If RanInProgramFolder(Me) Then Return
        Dim picture As String = Path.Combine(Path.GetTempPath(), "Joe's logo.jpg")
        File.Copy(Application.StartupPath & "/Pictures/Logo.jpg", picture, True)
        SavingMyTest(Sub()
                         ' The apostrophe is doubled to keep it inside the SQL string literal, so
                         ' the stored path holds a single one.
                         Query("update tblLayoutObjects set ObjImagePath = '" & picture.Replace("'", "''") & "' where LayoutPath = '/Layouts/Business/Sale.jpg' and ObjName = 'pictureBox1'")
                         Dim main As frmMain = ToEnterData("Sale.jpg")
                         Dim logo As PictureBox = CType(main.PicEnterData.Controls("pictureBox1"), PictureBox)
                         Assert.Equal(picture, logo.ImageLocation)
                         Assert.Equal(New Size(128, 128), logo.Image.Size)
                         Assert.Contains("Logo <<Picture>>", main.CmbProperties.Items.Cast(Of Object).Select(Function(o) o.ToString()))
                         ' A picture whose path is cleared in the property grid is saved with the rest.
                         main.DynaClick(logo, EventArgs.Empty)
                         ' The property is set through TypeDescriptor on the grid's object, as an
                         ' edit in the grid would, which leaves the picture's ImageLocation
                         ' Nothing.
                         System.ComponentModel.TypeDescriptor.GetProperties(main.PropertyGrd.SelectedObject)("ImageLocation").SetValue(main.PropertyGrd.SelectedObject, Nothing)
                         Assert.Null(logo.ImageLocation)
                         SaveAs(main, "My Test", "Yes")
                         ' All three objects are written even though one has no path.
                         Assert.Equal("3", Query("select count(*) from tblLayoutObjects where LayoutPath = '/Layouts/Business/My Test.jpg'"))
                     End Sub)
        ' The copied picture lies outside the program folder, so it is deleted here, after
        ' SavingMyTest has restored the database.
        File.Delete(picture)
    End Sub
End Class
