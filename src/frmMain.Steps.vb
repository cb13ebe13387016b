Imports System.IO
Imports Microsoft
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Imaging
Imports System.Drawing.ContentAlignment


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Form Border Minimize/Close"

    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' The End statement stops the whole process at once, so form closing events and frmMain_Leave
    ''' do not run and the shared connection is not closed here.
    ''' </summary>
    Private Sub btnCloseWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseWindow.Click
        End
    End Sub

#End Region


    ''' <summary>
    ''' The help topic is chosen from the currentGroup string that ShowGroup keeps up to date, so F1
    ''' opens the index entry for the wizard step now on screen. Any other value of currentGroup
    ''' shows nothing, and any exception from Help.ShowHelp falls to the Catch below.
    ''' </summary>
    Private Sub frmMain_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Try
            If currentGroup = "grpLayout" Then
                Help.ShowHelp(Me, Application.StartupPath & "\help\PRIVIVEXHelp.chm", HelpNavigator.KeywordIndex, "Select Layout")
            ElseIf currentGroup = "grpBackground" Then
                Help.ShowHelp(Me, Application.StartupPath & "\help\PRIVIVEXHelp.chm", HelpNavigator.KeywordIndex, "Select Background & Border")
            ElseIf currentGroup = "grpData" Then
                Help.ShowHelp(Me, Application.StartupPath & "\help\PRIVIVEXHelp.chm", HelpNavigator.KeywordIndex, "Enter Data")
            ElseIf currentGroup = "grpPreview" Then
                Help.ShowHelp(Me, Application.StartupPath & "\help\PRIVIVEXHelp.chm", HelpNavigator.KeywordIndex, "Preview")
            End If
        Catch
            MessageBox.Show("Unable to Locatate Help File")
        End Try

    End Sub


    ''' <summary>
    ''' conn is a form-level connection shared with the data code, so it is closed only if it is
    ''' still open.
    ''' </summary>
    Private Sub frmMain_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub


    ''' <summary>
    ''' Load sets the wizard to its first step, points conn at Flyers.mdb in the program folder, and
    ''' fills the layout lists. It disables every output button and Back, then decides from the key
    ''' file and registry value whether the Register button is shown. Any exception skips the rest
    ''' of Load and its description is shown in a message box.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            bFilllist = True
            varInvocke = Me
            Me.Text = ""
            ' ShowGroup, the Next and Back buttons, and the help lookup all branch on this name,
            ' so the first step must be recorded before any of them runs.
            currentGroup = grpLayout.Name
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "/Flyers.mdb;Persist Security Info=False"
            grpLayout.Visible = True  'Display Group 1
            Me.propertyNames = New String() {"BackColor", "Size", "SizeMode", "TextAlign", "Text", "ForeColor", "Location", "Font", "Image", "ImageLocation", "Name", "AccessibleName"}

            FillListBox(lstLayoutCategory, Application.StartupPath & "/Layouts/")
            ' Selecting index 0 throws if the Layouts folder gave no entries, and the Catch at the
            ' end of Load then reports it.
            lstLayoutCategory.SelectedIndex = 0
            FillListView(lstLayoutCategory, lvLayouts, ilLayouts, Application.StartupPath & "/Layouts/", ".jpg")
            lvLayouts.Items(0).Selected = True
            ' Making PicBorder a child of PicBackground puts it on top of the background, and sets
            ' its Top and Left relative to that picture rather than to the form.
            PicBorder.Parent = PicBackground
            PicBorder.BorderStyle = BorderStyle.None
            PicBorder.Top = 0
            PicBorder.Left = 0

            btnPrint.Enabled = False
            btnSave.Enabled = False
            btnEmail.Enabled = False
            btnUpload.Enabled = False
            btnBack.Enabled = False

            'If File Exist in the c:\windows\systems then
            keyCounter = Registry.ClassesRoot.CreateSubKey("Sys").GetValue("SysEntry", 0)
            '---------------
            If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\windll") Then
                ' The whole file is read into the form-level filereader string so it can be
                ' compared with strReg below.
                KeyReader = New StreamReader(Environment.SystemDirectory & "\windll")
                filereader = KeyReader.ReadToEnd
                Dim strCode As String
                strCode = frmRegistration.GetSerialNumber()
                ' When GetSerialNumber returns "None", the fixed code is used in its place, so the
                ' key string can still be built.
                If strCode = "None" Then
                    strCode = "GBD5K3"
                End If
                Dim cpuid As String
                ' cpuid is a String, so assigning 54, 39 or 27 stores that number as text, chosen
                ' by whether the OS name contains "XP" or "2000".
                cpuid = My.Computer.Info.OSFullName
                If cpuid.Contains("XP") Then
                    cpuid = 54
                ElseIf cpuid.Contains("2000") Then
                    cpuid = 39
                Else
                    cpuid = 27
                End If
                Dim comp As String
                ' A name with two or more characters is cut to its first two, and a shorter name
                ' is used as it is.
                If My.Computer.Name.Length > 1 Then
                    comp = My.Computer.Name.Substring(0, 2)
                Else
                    comp = My.Computer.Name
                End If
                ' Asc gives only the code of the first character, which is the last character of
                ' strCode once reversed. For example, "XY12" reversed is "21YX", so Asc gives 50.
                ' The joined string is never empty because cpuid always has text. strReg is a form
                ' field that ShowGroup reuses later for the same check.
                strReg = "rp612-221-A567" & Asc(StrReverse(strCode) & StrReverse(cpuid)) & "277-hh-441154l-mmu" & StrReverse(comp) & Asc(StrReverse(strCode) & StrReverse(cpuid)) & "67"
                ' Both the file contents and the registry value must match for the Register button
                ' to be hidden. Anything else leaves it visible.
                If filereader = strReg And keyCounter = 67 Then
                    btnRegister.Visible = False
                Else
                    btnRegister.Visible = True
                End If
                KeyReader.Close()
            Else
                btnRegister.Visible = True
            End If

        Catch
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Next always moves forward from whichever step currentGroup names.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ShowGroup(currentGroup, True)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        End

    End Sub


    ''' <summary>
    ''' Every call first hides all four groups and greys all four step labels. The branch for the
    ''' current step then shows exactly one group, highlights its label, records it in currentGroup
    ''' and sets the buttons. Going forward from Background builds the flyer background in
    ''' CurrentFlyer/bg.bmp, and going back from Preview reloads that same file.
    ''' </summary>
    Private Sub ShowGroup(ByVal CurrGroup As String, ByVal GoToNextGroup As Boolean)
        '/////////////////////////////////////////////////
        'Subroutine Name:          ShowGroup
        'Date Written:             July 05, 2006
        'Date Modified:            July 27, 2006
        'Parameter:                currGroup as string, GotoNextGroup as boolean
        'Returned Value:           None
        'Discription:              1.  Allows user to move freely between groups default is Next
        '/////////////////////////////////////////////////

        grpLayout.Visible = False  'Hide Group 1
        lblSelectLayout.ForeColor = Color.Silver
        grpBackground.Visible = False  'Hide Group 2
        lblSelectBackground.ForeColor = Color.Silver
        grpData.Visible = False  'Hide Group 3
        lblEnterData.ForeColor = Color.Silver
        grpPreview.Visible = False  'Hide Group 4
        lblPreview.ForeColor = Color.Silver


        '---Variable declaration statement!
        Dim mergedImage As Image, ex As Exception, bg As Image

        'Determine the direction the user is moving, to the next or previous group. 

        If GoToNextGroup Then
            '------------------------------------------------
            'Moving Next
            '------------------------------------------------

            'User is Moving to the Background Layout group from the Select Layout group

            If CurrGroup = "grpLayout" Then
                ' Cursor.Current lasts only until the message loop runs again, so it covers just
                ' the loading work below.
                Cursor.Current = Cursors.WaitCursor

                grpBackground.Visible = True 'Show next Group
                lblSelectBackground.ForeColor = Color.RoyalBlue
                currentGroup = "grpBackground"

                'Determine Image Height for Menu image
                If lvLayouts.SelectedItems.Count > 0 Then
                    ' Each ImageKey holds the path of a thumbnail file. Its pixel height records
                    ' the orientation: 99 is treated as landscape further on, and any other height
                    ' as portrait. LayoutHeight is a form field, so without a selection it keeps
                    ' its earlier value.
                    Using thumbnail As Image = Image.FromFile(lvLayouts.SelectedItems(0).ImageKey)
                        LayoutHeight = thumbnail.Height
                    End Using
                    If LayoutHeight = 100 Then
                        '---Portrait 
                    ElseIf LayoutHeight = 99 Then
                        '--Landscape
                    End If
                End If

                ' A height of 0 means no layout has been measured yet, so portrait (100) is
                ' assumed.
                If LayoutHeight = 0 Then
                    LayoutHeight = 100
                End If

                FillListBox(lstBackgroundCategory, Application.StartupPath & "/Backgrounds/")
                lstBackgroundCategory.SelectedIndex = 0
                FillListBox(lstBorderCategory, Application.StartupPath & "/Borders/")
                lstBorderCategory.SelectedIndex = 0
                btnPrint.Enabled = False
                btnSave.Enabled = False
                btnEmail.Enabled = False
                btnUpload.Enabled = False
                ' Back is enabled from here on because there is now an earlier step to return to.
                btnNext.Enabled = True
                btnBack.Enabled = True
                Cursor.Current = Cursors.Default
            Else
                If CurrGroup = "grpBackground" Then
                    '****************************************************


                    'User is Moving to the Data Entry Group from the Background/Borders Group

                    grpData.Visible = True 'Show next Group
                    lblEnterData.ForeColor = Color.RoyalBlue
                    currentGroup = "grpData"

                    ' If no background has been chosen, the first one is picked so that
                    ' SelectedItems(0) below has an item. A failure here is ignored.
                    If lvBackgrounds.SelectedItems.Count = 0 And lvBackgrounds.Items.Count > 0 Then
                        Try

                            lvBackgrounds.Items(0).Selected = True
                        Catch ex

                        End Try

                    End If


                    ' With no border chosen, a blank placeholder file matching the orientation
                    ' stands in for the border: the LS file when LayoutHeight is 99, and the P
                    ' file otherwise.
                    If lvBorders.SelectedItems.Count = 0 Then
                        If LayoutHeight = 99 Then
                            mergedImage = MergeImages(Image.FromFile(Application.StartupPath & "/No Image(LS).gif"), Image.FromFile(lvBackgrounds.SelectedItems(0).ImageKey))
                        Else
                            mergedImage = MergeImages(Image.FromFile(Application.StartupPath & "/No Image(P).gif"), Image.FromFile(lvBackgrounds.SelectedItems(0).ImageKey))
                        End If
                    Else

                        mergedImage = MergeImages(Image.FromFile(lvBorders.SelectedItems(0).ImageKey), Image.FromFile(lvBackgrounds.SelectedItems(0).ImageKey))

                    End If

                    ' Image.FromFile keeps its file locked until the image is disposed. The old
                    ' background, loaded from bg.bmp on an earlier pass, must be released before
                    ' Save can overwrite that file.
                    bg = PicEnterData.BackgroundImage
                    If bg Is Nothing = True Then
                    Else
                        PicEnterData.BackgroundImage.Dispose()

                    End If
                    PicEnterData.BackgroundImage = Nothing
                    ' The merged picture is written to disk and read back, so PicEnterData and the
                    ' Back path from Preview both use the bg.bmp file rather than the in-memory
                    ' image.
                    mergedImage.Save(Application.StartupPath & "/CurrentFlyer/bg.bmp", Drawing.Imaging.ImageFormat.Bmp)
                    mergedImage.Dispose()
                    PicEnterData.BackgroundImage = Image.FromFile(Application.StartupPath & "/CurrentFlyer/bg.bmp", True)
                    Cursor.Current = Cursors.WaitCursor
                    CreateDynamicControl("")
                    Cursor.Current = Cursors.Default
                    btnPrint.Enabled = False
                    ' In the data step only Save is enabled. Print, Email and Upload wait for the
                    ' Preview step and its registration check.
                    btnSave.Enabled = True
                    btnEmail.Enabled = False
                    btnUpload.Enabled = False
                    btnNext.Enabled = True
                Else
                    If CurrGroup = "grpData" Then
                        '------------------------------------------------------


                        'User is Moving to the Preview Group from the Data Entry Group

                        Cursor.Current = Cursors.WaitCursor
                        grpPreview.Visible = True 'Show next Group
                        lblPreview.ForeColor = Color.RoyalBlue
                        currentGroup = "grpPreview"
                        MergeTemplate()
                        LoadPictureFromDataSet()
                        ' Registry key names are not case-sensitive, so "sys" opens the same key
                        ' Load read as "Sys". The value is read again each time Preview is
                        ' entered.
                        keyCounter = Registry.ClassesRoot.CreateSubKey("sys").GetValue("SysEntry", 0)
                        ' If File Exist in the c:\windows\systems then
                        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\windll") Then
                            KeyReader = New StreamReader(Environment.SystemDirectory & "\windll")
                            filereader = KeyReader.ReadToEnd()
                            KeyReader.Close()
                            ' strReg is the string Load built. The registered branch enables the
                            ' four buttons but leaves the viewer's Export and Print buttons as
                            ' they are, so if they were hidden they stay hidden.
                            If filereader = strReg And keyCounter = 67 Then
                                btnPrint.Enabled = True
                                btnSave.Enabled = True
                                btnEmail.Enabled = True
                                btnUpload.Enabled = True
                            Else
                                btnPrint.Enabled = False
                                btnSave.Enabled = False
                                btnEmail.Enabled = False
                                btnUpload.Enabled = False
                                CrystalReportViewer1.ShowExportButton = False
                                CrystalReportViewer1.ShowPrintButton = False
                            End If
                        Else
                            btnPrint.Enabled = False
                            btnSave.Enabled = False
                            btnEmail.Enabled = False
                            btnUpload.Enabled = False
                            CrystalReportViewer1.ShowExportButton = False
                            CrystalReportViewer1.ShowPrintButton = False
                        End If
                        ' Preview is the last built-in step. Next stays enabled only when the
                        ' Plugins folder exists and holds at least one file.
                        If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "/Plugins") = True Then
                            If My.Computer.FileSystem.GetFiles(Application.StartupPath & "/Plugins").Count > 0 Then

                            Else
                                btnNext.Enabled = False
                            End If
                        Else
                            btnNext.Enabled = False
                        End If

                        Cursor.Current = Cursors.Default

                    ElseIf CurrGroup = "grpPreview" Then
                        '---------------------------------------------------

                        'User is Moving to the next plug-in library from the Preview Group

                        If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "/Plugins") = True Then
                            If My.Computer.FileSystem.GetFiles(Application.StartupPath & "/Plugins").Count > 0 Then
                                System.Diagnostics.Process.Start(My.Computer.FileSystem.GetFiles(Application.StartupPath & "/Plugins").Item(0))

                            End If
                        End If
                        btnNext.Enabled = False
                        ' Preview is shown again because the top of ShowGroup hid every group.
                        grpPreview.Visible = True 'Show next Group
                        lblPreview.ForeColor = Color.RoyalBlue
                        currentGroup = "grpPreview"


                    End If
                End If
            End If
        Else

            '------------------------------------------------
            'Moving Back
            '------------------------------------------------

            'User is Moving to the Data Entry Group from the Preview Group

            If CurrGroup = "grpPreview" Then

                grpData.Visible = True 'Show next Group
                lblEnterData.ForeColor = Color.RoyalBlue
                currentGroup = "grpData"

                ' The current background image holds the lock on bg.bmp. It is disposed and the
                ' file is reloaded, giving the picture saved when leaving the Background step.
                bg = PicEnterData.BackgroundImage
                If bg Is Nothing = True Then
                Else
                    PicEnterData.BackgroundImage.Dispose()

                End If
                PicEnterData.BackgroundImage = Nothing
                PicEnterData.BackgroundImage = Image.FromFile(Application.StartupPath & "/CurrentFlyer/bg.bmp", True)
                btnPrint.Enabled = False
                btnSave.Enabled = True
                btnEmail.Enabled = False
                btnUpload.Enabled = False
                btnNext.Enabled = True
            ElseIf CurrGroup = "grpData" Then  'Moving from Enter Data group to Select Background group
                ' Going back to Background rebuilds nothing. The lists keep their selections, and
                ' the background is merged again on the next Next.
                grpBackground.Visible = True 'Show next Group
                lblSelectBackground.ForeColor = Color.RoyalBlue
                currentGroup = "grpBackground"
                btnPrint.Enabled = False
                btnSave.Enabled = False
                btnEmail.Enabled = False
                btnUpload.Enabled = False


            ElseIf CurrGroup = "grpBackground" Then 'Moving from Background/Border group to Select Layout group
                grpLayout.Visible = True 'Show Group
                lblSelectLayout.ForeColor = Color.RoyalBlue
                currentGroup = "grpLayout"

                btnPrint.Enabled = False
                btnSave.Enabled = False
                btnEmail.Enabled = False
                btnUpload.Enabled = False
                ' Layout is the first step, so Back is disabled here.
                btnBack.Enabled = False
            ElseIf CurrGroup = "grpLayout" Then 'This condition would never be executed this is just in case.
                ' Same as the branch above, except that Back is left in its current state.
                grpLayout.Visible = True 'Show this Group.
                lblSelectLayout.ForeColor = Color.RoyalBlue
                currentGroup = "grpLayout"

                btnPrint.Enabled = False
                btnSave.Enabled = False
                btnEmail.Enabled = False
                btnUpload.Enabled = False
            End If

        End If 'This ends the beginning block statement if: End If.

    End Sub

    Private Sub OpenScreen()
        ' Show opens the form without blocking, so the caller keeps running while it is on screen.
        ' CloseScreen closes it.
        ProgressScreen.Show()
        Return
    End Sub

    Private Sub CloseScreen()
        ProgressScreen.Close()

    End Sub

    ''' <summary>
    ''' Returns a new bitmap of ImageFore's size: ImageFore is drawn on it, then ImageBack over it at
    ''' its natural size, both from the top-left corner. Neither argument is drawn on; both are
    ''' disposed, as every caller passes images that it no longer needs. Any exception returns
    ''' Nothing.
    ''' </summary>
    Private Function MergeImages(ByVal ImageBack As Image, ByVal ImageFore As Image) As Image

        '/////////////////////////////////////////////////
        'Function Name:          mergeImages
        'Date Written:           July 05, 2006
        'Date Modified:          July 27, 2006
        'Parameter:              ImageBack as Image, ImageFore as Image
        'Returned Value:         image
        '/////////////////////////////////////////////////

        Dim gr As Graphics
        Dim combinedImage As Image

        Try
            combinedImage = New Bitmap(ImageFore.Width, ImageFore.Height)
            gr = Graphics.FromImage(combinedImage)
            gr.DrawImageUnscaled(ImageFore, 0, 0)
            gr.DrawImageUnscaled(ImageBack, 0, 0)

            ' Graphics.Save only records the drawing state and returns it. The pixels are already
            ' on combinedImage, and nothing is written to disk.
            gr.Save()
            gr.Dispose()
            ImageBack.Dispose()
            ImageFore.Dispose()
            Return combinedImage


        Catch ex As Exception


        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Back always moves one step earlier than the step currentGroup names.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ShowGroup(currentGroup, False)
    End Sub
End Class
