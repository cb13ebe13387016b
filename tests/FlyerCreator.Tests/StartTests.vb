' Tests that drive the program's main window through its wizard: the layout step, the background
' and border step, data entry and the preview. Each test first hands itself to RanInProgramFolder
' and returns at once in the test host, so its body runs only in the child process started from
' the program's folder. There, StartMain shows the form, and Click and Pump from the Ui module
' move it on and let its queued work finish. ToBackgrounds is the shared way to reach step 2.
' Tests that add files to the program's folders remove them again in Finally.
Imports FlyerCreator

''' <summary>The start, the layout and background steps, and the wizard's moves.</summary>
Public Class StartTests

    ''' <summary>
    ''' Turns a ListBox's entries into their texts, so that a whole list can be compared with an
    ''' array in one Assert.Equal.
    ''' </summary>
    Private Shared Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>Chooses the layout of that file name on step 1 and goes on to step 2.</summary>
    Friend Shared Sub ToBackgrounds(ByVal main As frmMain, ByVal layout As String)
        ' First throws if no thumbnail has that text, so a mistyped layout fails here and not on a
        ' later step; the Pump after the click gives step 2's list fills time to end.
        main.lvLayouts.Items.Cast(Of ListViewItem).First(Function(i) i.Text = layout).Selected = True
        Click(main.btnNext)
        Pump()
    End Sub

    <Fact>
    Public Sub StartListsLayoutCategoriesOnStepOne()
        ' True only in the test host, after the child has run this same test; from here on the
        ' code runs in the child.
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = StartMain()
        Assert.True(main.grpLayout.Visible)
        ' The three filter entries come first in a fixed order; the other categories are sorted
        ' before comparing, so their listing order does not matter.
        Assert.Equal({"< Show All >", "< LandScape >", "< Portrait >"}, Items(main.lstLayoutCategory).Take(3).ToArray())
        Assert.Equal({"Business", "Events"}, Items(main.lstLayoutCategory).Skip(3).OrderBy(Function(s) s).ToArray())
        Assert.Equal({"Meeting.jpg", "Party.jpg", "Sale.jpg"}, main.lvLayouts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s).ToArray())
        Assert.False(main.btnBack.Enabled)
        Assert.True(main.btnRegister.Visible)
    End Sub

    <Fact>
    Public Sub CategoryFiltersListTheirThumbnails()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = StartMain()
        ' Setting SelectedItem raises the change at once, so the filtered thumbnails can be read
        ' without pumping.
        main.lstLayoutCategory.SelectedItem = "< LandScape >"
        Assert.Equal({"Meeting.jpg"}, main.lvLayouts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        main.lstLayoutCategory.SelectedItem = "< Portrait >"
        Assert.Equal({"Party.jpg", "Sale.jpg"}, main.lvLayouts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(s) s).ToArray())
        main.lstLayoutCategory.SelectedItem = "Events"
        Assert.Equal({"Party.jpg"}, main.lvLayouts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        ' After a filter, the first remaining thumbnail is left selected.
        Assert.True(main.lvLayouts.Items(0).Selected)
    End Sub

    ''' <summary>
    ''' The ListView counterpart of Items, used for the background and border lists.
    ''' </summary>
    Private Shared Function Texts(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub NextAndBackWalkTheFourSteps()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = StartMain()
        ' Sale.jpg is a portrait layout, so only the (P) pictures are offered.
        ToBackgrounds(main, "Sale.jpg")
        Assert.True(main.grpBackground.Visible)
        Assert.True(main.btnBack.Enabled)
        Assert.Equal({"None", "Sky(P).jpg"}, Texts(main.lvBackgrounds))
        Assert.Equal({"None", "Violet(P).gif"}, Texts(main.lvBorders))
        Click(main.btnNext)
        Assert.True(main.grpData.Visible)
        Assert.Equal(3, main.PicEnterData.Controls.Count)
        Click(main.btnNext)
        Assert.True(main.grpPreview.Visible)
        ' On the preview Next is disabled; Click enables a button before clicking it, so the moves
        ' back still run.
        Assert.False(main.btnNext.Enabled)
        Click(main.btnBack)
        Assert.True(main.grpData.Visible)
        Click(main.btnBack)
        Assert.True(main.grpBackground.Visible)
        Click(main.btnBack)
        Assert.True(main.grpLayout.Visible)
        Assert.False(main.btnBack.Enabled)
    End Sub

    <Fact>
    Public Sub QuickCategoryChangesListTheLastCategoryOnce()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = StartMain()
        ToBackgrounds(main, "Sale.jpg")
        ' Four category changes with no pumping between them; after the Pump, each list must hold
        ' the last category once, with the image list holding just two images.
        For Each category As String In {"< Show All >", "Plain", "< Show All >", "Plain"}
            main.lstBackgroundCategory.SelectedItem = category
        Next
        For Each category As String In {"< Show All >", "Simple", "< Show All >", "Simple"}
            main.lstBorderCategory.SelectedItem = category
        Next
        Pump()
        Assert.Equal({"None", "Sky(P).jpg"}, Texts(main.lvBackgrounds))
        Assert.Equal({"None", "Violet(P).gif"}, Texts(main.lvBorders))
        Assert.Equal(2, main.ilBorders.Images.Count)
    End Sub

    <Fact>
    Public Sub LandscapeLayoutListsLandscapePicturesOnly()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = StartMain()
        ToBackgrounds(main, "Meeting.jpg")
        ' A landscape layout lists the (L) pictures, and Show All still keeps the borders
        ' landscape only.
        Assert.Equal({"None", "Meadow(L).jpg"}, Texts(main.lvBackgrounds))
        Assert.Equal({"None", "Violet(L).gif"}, Texts(main.lvBorders))
        main.lstBorderCategory.SelectedItem = "< Show All >"
        Pump()
        Assert.Equal({"None", "Violet(L).gif"}, Texts(main.lvBorders))
    End Sub

    <Fact>
    Public Sub ChosenBorderIsDrawnOverTheBackground()
        If RanInProgramFolder(Me) Then Return
        Dim main As frmMain = StartMain()
        ToBackgrounds(main, "Sale.jpg")
        ' Item 1 is Sky(P).jpg, loaded at the page width of 612.
        main.lvBackgrounds.Items(1).Selected = True
        Assert.Equal(612, main.PicBackground.Image.Width)
        main.TabControl1.SelectedTab = main.TabBorders
        ' The border list is used only after its tab has been shown and pumped.
        Pump(200)
        main.lvBorders.Items(1).Selected = True
        Assert.NotNull(main.PicBorder.Image)
        Click(main.btnNext)
        ' Next writes the merged page; a pixel near the corner and the centre pixel of the 612 by
        ' 792 page (306, 396) must hold fixed colours, so both border and background must be in
        ' the merge.
        Using merged As New Bitmap(Application.StartupPath & "/CurrentFlyer/bg.bmp")
            Assert.Equal(Color.FromArgb(&H67, &H4E, &HA7).ToArgb(), merged.GetPixel(5, 5).ToArgb())
            Assert.Equal(Color.FromArgb(&HCF, &HE2, &HF3).ToArgb(), merged.GetPixel(306, 396).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub CustomImageIsCopiedIntoItsCategoryAndListed()
        If RanInProgramFolder(Me) Then Return
        ' Choosing <CUSTOM IMAGES> opens a file dialog, which Answering hands to ChooseFile with
        ' this 612 by 792 picture.
        Dim picture As String = Path.Combine(Path.GetTempPath(), "Own background.jpg")
        Dim copy As String = Application.StartupPath & "/Backgrounds/Custom Images/Own background.jpg"
        Using own As New Bitmap(612, 792)
            own.Save(picture, Imaging.ImageFormat.Jpeg)
        End Using
        Try
            Dim main As frmMain = StartMain()
            ToBackgrounds(main, "Sale.jpg")
            Answering(Sub(dialog) ChooseFile(dialog, picture), Sub() main.lstBackgroundCategory.SelectedItem = "<CUSTOM IMAGES>")
            Assert.True(File.Exists(copy))
            Assert.Contains("Own background.jpg", Texts(main.lvBackgrounds))
        Finally
            File.Delete(copy)
            File.Delete(picture)
        End Try
    End Sub

    <Fact>
    Public Sub NextOnPreviewStartsTheFirstPlugin()
        If RanInProgramFolder(Me) Then Return
        Dim plugins As String = Application.StartupPath & "/Plugins"
        Dim marker As String = Path.Combine(Path.GetTempPath(), "flyer-plugin-ran")
        Directory.CreateDirectory(plugins)
        ' The plugin is a shell script that creates the marker; the old marker is deleted first,
        ' so finding it later proves the script ran.
        File.WriteAllText(plugins & "/plugin.sh", "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & plugins & "/plugin.sh""").WaitForExit()
        File.Delete(marker)
        Try
            Dim main As frmMain = StartMain()
            ToBackgrounds(main, "Sale.jpg")
            Click(main.btnNext)
            Click(main.btnNext)
            ' With a plugin present, Next stays enabled on the preview. PerformClick is used so
            ' the button is not forced on, and the Pump gives the process time to run.
            Assert.True(main.btnNext.Enabled)
            main.btnNext.PerformClick()
            Pump(1500)
            Assert.True(File.Exists(marker))
            Assert.False(main.btnNext.Enabled)
            Assert.True(main.grpPreview.Visible)
        Finally
            ' Deleting recursively also removes the script.
            Directory.Delete(plugins, True)
            File.Delete(marker)
        End Try
    End Sub
End Class
