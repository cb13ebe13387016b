Option Explicit On

Imports ObjectWrapperLib
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Routine for Creating Dynamic Controls according to  Layout Object"

    ''' <summary>
    ''' Loads every stored object of the layout selected in lvLayouts, in ObjSequenceNo order, and
    ''' hands each row to CreateTextControl. An item must be selected in lvLayouts, or
    ''' SelectedItems(0) throws.
    ''' </summary>
    Public Sub CreateDynamicControl(ByVal strFilter As String)
        Dim lvr As Data.OleDb.OleDbDataReader
        lSequenceNo = 0 'initialise Sequence no to Zero, for Label & Pictures's Tab Index.
        lblCount = 1
        picCount = 1
        Dim objText As String
        Dim objTextAlign As String
        Dim objImagePath As String

        ' The database file is expected in the application's startup folder.
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "/Flyers.mdb;Persist Security Info=False"
        If conn.State = ConnectionState.Closed Then conn.Open()
        strCommand = "select * from tblLayoutObjects" & _
                     " where LayoutPath=?" & _
                     " order by ObjSequenceNo"


        Dim cmd As New Data.OleDb.OleDbCommand(strCommand, conn)
        cmd.CommandType = CommandType.Text
        ' Stored layout paths are relative: removing the startup folder's length from the full
        ' ImageKey path leaves the part after it.
        cmd.Parameters.AddWithValue("@LayoutPath", lvLayouts.SelectedItems(0).ImageKey.ToString.Remove _
                     (0, Application.StartupPath.Length))
        lvr = cmd.ExecuteReader()
        'Reading Object Properties fromt tblLayoutObject,for this Layout and dynamically Creating labels
        'on PictureBox named Layout
        While lvr.Read
            If lvr("ObjImagePath") Is DBNull.Value Then
                objImagePath = ""
            Else
                ' Paths stored under /Pictures/ are relative to the startup folder and get it
                ' prepended. Any other stored path is used exactly as stored.
                If lvr("ObjImagePath").ToString.StartsWith("/Pictures/") Then
                    objImagePath = Application.StartupPath & lvr("ObjImagePath")
                Else
                    objImagePath = lvr("ObjImagePath")
                End If
            End If
            If lvr("ObjTextAlign") Is DBNull.Value Then
                objTextAlign = ""
            Else
                objTextAlign = lvr("ObjTextAlign").ToString
            End If
            If lvr("ObjText") Is DBNull.Value Then
                objText = ""
            Else
                objText = lvr("ObjText").ToString
            End If
            bLoadingProcess = True
            ' ObjNew is False here, so if a control with this ObjName already exists, it is only
            ' selected and no duplicate is made.
            Me.CreateTextControl(lvr("ObjName").ToString, objText, CInt(lvr("ObjXLoc")), CInt(lvr("ObjYLoc")), CInt(lvr("ObjWidth")), CInt(lvr("ObjHeight")), CDbl(lvr("ObjFontSize")), (lvr("ObjFontName")), (lvr("ObjFontStyle")), lvr("ObjForeColor"), (lvr("ObjBackColor")), objImagePath, CDbl(lvr("ObjRotateAngle")), lvr("ObjSizeMode"), CBool(lvr("ObjBringToFront")), lvr("ObjAccessibleName"), lvr("ObjSequenceNo"), objTextAlign, False)
            bLoadingProcess = False
        End While
        If conn.State = ConnectionState.Open Then conn.Close()
        ' After loading, the combo selects the first entry, which re-selects that object through
        ' CmbProperties_SelectedIndexChanged.
        If CmbProperties.Items.Count > 0 Then CmbProperties.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Works in two modes. With ObjNew False, it first looks for a control named ObjName. If one
    ''' exists, it is highlighted and shown in the grid, every other label or picture loses its
    ''' border, and the remaining arguments are ignored. Otherwise a new Label (name starting with
    ''' "l") or PictureBox (name starting with "p") is built from the arguments. A name with any
    ''' other first letter creates nothing.
    ''' </summary>
    Public Sub CreateTextControl(ByVal ObjName As String, ByVal ObjText As String, ByVal ObjXLoc As Integer, ByVal ObjYLoc As Integer, ByVal ObjWidth As Integer, ByVal ObjHeight As Integer, ByVal ObjFontSize As Double, ByVal ObjFontName As String, ByVal ObjFontStyle As Single, ByVal ObjForeColor As String, ByVal ObjBackColor As String, ByVal ObjImagePath As String, ByVal ObjRotateAngle As Double, ByVal objSizeMode As String, ByVal objBringToFront As Boolean, ByVal objAccessibleName As String, ByVal objSequenceNo As Double, ByVal ObjTextAlign As String, ByVal ObjNew As Boolean)
        Try
            Dim bExists As Boolean = False
            Dim ctlDynamic As Control
            Dim ctlLabel As Label
            Dim ctlPicture As PictureBox
            'Checking Existing Control in PictureBox layout named PicEnterData , if Exists then Assign Appropriate Border style & Add this Object reference into Property Grid.
            If Not ObjNew Then
                For Each ctlDynamic In Me.PicEnterData.Controls
                    If ctlDynamic.Name = ObjName Then 'Check this Object in layout according to Object's Name.Because we have already created this control before.
                        ' The type is chosen from the first letter of the name, ignoring case, so
                        ' the naming convention decides whether a control is treated as text or
                        ' picture.
                        If ctlDynamic.Name.ToLower.StartsWith("l") Then
                            ctlLabel = ctlDynamic
                            ctlLabel.BorderStyle = BorderStyle.FixedSingle
                        ElseIf ctlDynamic.Name.ToLower.StartsWith("p") Then
                            ctlPicture = ctlDynamic
                            ctlPicture.BorderStyle = BorderStyle.FixedSingle
                            pSelectedImage = ctlPicture.Image
                        End If
                        bExists = True
                        ' The selected control is wrapped so the grid edits the live control but
                        ' shows only the properties in propertyNames.
                        Me.PropertyGrd.SelectedObject = ObjectWrapperFactory.CreateWrapperWithVisibleProperties(ctlDynamic, propertyNames).Wrapper
                    Else
                        If ctlDynamic.Name.ToLower.StartsWith("l") Then
                            Dim otLabel As Label
                            If ctlDynamic.GetType.Name = "Label" Then
                                otLabel = CType(ctlDynamic, Label)
                                otLabel.BorderStyle = BorderStyle.None
                            End If
                        ElseIf ctlDynamic.Name.ToLower.StartsWith("p") Then
                            If ctlDynamic.GetType.Name = "PictureBox" Then
                                Dim otPicture As PictureBox
                                otPicture = CType(ctlDynamic, PictureBox)
                                otPicture.BorderStyle = BorderStyle.None
                            End If
                        End If
                    End If
                Next
            End If
            'if Assign Appropriate Border style & Add this Object reference into Property Grid. when this is not Found in PicEnterData, Mean This Object is Created for very first time.
            If bExists = False Then
                If ObjName.ToLower.StartsWith("l") Then

                    'Creating Lables Dynamically
                    Dim objLabel As New Label
                    objLabel.Name = ObjName
                    objLabel.Cursor = Cursors.Hand
                    objLabel.Text = ObjText
                    objLabel.Width = ObjWidth
                    objLabel.Height = ObjHeight
                    objLabel.Location = New Point(ObjXLoc, ObjYLoc)
                    ' The label is added to the form and then reparented to PicEnterData. From
                    ' then on it is found in PicEnterData.Controls, which the mouse handlers
                    ' search.
                    Me.Controls.Add(objLabel)
                    objLabel.Visible = True
                    Dim fontStyleValue As FontStyle
                    ' The stored number is converted to FontStyle flags, so combined styles
                    ' survive as one value.
                    fontStyleValue = ObjFontStyle
                    Dim objfont As Font
                    objfont = New Font(ObjFontName, CSng(ObjFontSize), fontStyleValue, GraphicsUnit.Point)
                    objLabel.Font = objfont
                    objLabel.Parent = Me.PicEnterData
                    ' AutoSize is switched on after Width and Height are set, so the label's final
                    ' size follows its text and font rather than the stored size.
                    objLabel.AutoSize = True

                    ' Colours are stored either as "r,g,b" or as a colour name. For example,
                    ' "255,0,0" becomes FromArgb(255, 0, 0), while "Transparent" goes through
                    ' Color.FromName.
                    If ObjForeColor.Contains(",") = True Then
                        Dim strArray As String() = ObjForeColor.Split(",")
                        objLabel.ForeColor = System.Drawing.Color.FromArgb(CInt(strArray(0)), CInt(strArray(1)), CInt(strArray(2)))
                    Else
                        objLabel.ForeColor = Color.FromName(ObjForeColor)
                    End If
                    If ObjBackColor.Contains(",") = True Then
                        Dim strArray As String() = ObjBackColor.Split(",")
                        objLabel.BackColor = System.Drawing.Color.FromArgb(CInt(strArray(0)), CInt(strArray(1)), CInt(strArray(2)))
                    Else
                        objLabel.BackColor = Color.FromName(ObjBackColor)
                    End If
                    ' The stored flag is kept as "1" or "0" in AccessibleDefaultActionDescription.
                    ' BringToFront is called in both branches, so each new control ends up above
                    ' the earlier ones.
                    If objBringToFront = True Then
                        objLabel.BringToFront()
                        objLabel.AccessibleDefaultActionDescription = 1
                    Else
                        objLabel.BringToFront()
                        objLabel.AccessibleDefaultActionDescription = 0
                    End If
                    If objAccessibleName = "" Then objAccessibleName = "Text"
                    objLabel.AccessibleName = objAccessibleName
                    ' The stored alignment is a number in text form, converted to the Label's
                    ' ContentAlignment value. An empty string leaves the default.
                    If Not ObjTextAlign = "" Then objLabel.TextAlign = CInt(ObjTextAlign)

                    CmbProperties.Items.Add(objLabel.AccessibleName & " <<Text>>")
                    ' Border labels, whose names end in _TextBorder, keep their sequence number in
                    ' Tag; all other labels keep their original text there.
                    If objLabel.Name.EndsWith("_TextBorder") Then
                        objLabel.Tag = objSequenceNo
                    Else
                        objLabel.Tag = objLabel.Text
                    End If
                    ' The name must be added at the same point as the combo item above, so both
                    ' stay in step for index lookups.
                    strControlNames.Add(ObjName, Nothing, Nothing, Nothing) ' Maintain the Object Reference Collection With CmbProperties list Index
                    lIndexCount = lIndexCount + 1
                    Me.PropertyGrd.SelectedObject = ObjectWrapperFactory.CreateWrapperWithVisibleProperties(objLabel, propertyNames).Wrapper
                    AddHandler objLabel.MouseMove, AddressOf Dynamic_Button
                    AddHandler objLabel.MouseDown, AddressOf DynaMouse_Down
                    AddHandler objLabel.MouseUp, AddressOf DynaMouse_UP
                    AddHandler objLabel.Click, AddressOf DynaClick
                    AddHandler objLabel.DoubleClick, AddressOf DynaDblClick
                    ' Each label is wired to the shared move, resize and rotation handlers, which
                    ' identify it by Name.
                    AddHandler objLabel.Resize, AddressOf ResizeLabel
                    AddHandler objLabel.Paint, AddressOf PaintLabel
                    AddHandler objLabel.TextChanged, AddressOf TextChangedLabel
                    lSequenceNo = lSequenceNo + 1 'Increments  Sequence no after Creating each label for  TabIndex.
                    objLabel.TabIndex = CInt(lSequenceNo)
                    lblCount = lblCount + 1
                ElseIf ObjName.ToLower.StartsWith("p") Then
                    Dim objPicture As New PictureBox
                    If ObjBackColor.Contains(",") = True Then
                        Dim strArray As String() = ObjBackColor.Split(",")
                        objPicture.BackColor = System.Drawing.Color.FromArgb(CInt(strArray(0)), CInt(strArray(1)), CInt(strArray(2)))
                    Else
                        objPicture.BackColor = Color.FromName(ObjBackColor)
                    End If
                    objPicture.Name = ObjName
                    objPicture.Text = ObjText
                    objPicture.Location = New Point(ObjXLoc, ObjYLoc)
                    objPicture.Cursor = Cursors.Hand
                    Me.Controls.Add(objPicture)
                    ' objSizeMode holds the PictureBoxSizeMode value as text. It is set before the
                    ' size so the stored width and height are applied under that mode.
                    objPicture.SizeMode = CInt(objSizeMode)
                    objPicture.Width = ObjWidth
                    objPicture.Height = ObjHeight
                    objPicture.Visible = True
                    objPicture.Parent = Me.PicEnterData

                    If objAccessibleName = "" Then objAccessibleName = "Picture"

                    objPicture.AccessibleName = objAccessibleName
                    ' A picture with no path, or with a path whose file is missing, shows
                    ' Blank.jpg from the startup folder instead.
                    If ObjImagePath = "" Then
                        objPicture.ImageLocation = Application.StartupPath & "/Blank.jpg"
                        objPicture.Image = Image.FromFile(Application.StartupPath & "/Blank.jpg")
                        pSelectedImage = objPicture.Image
                    Else
                        If Not My.Computer.FileSystem.FileExists(ObjImagePath) Then
                            ObjImagePath = Application.StartupPath & "/Blank.jpg"
                        End If
                        objPicture.ImageLocation = ObjImagePath
                        objPicture.Image = Image.FromFile(ObjImagePath)
                        pSelectedImage = objPicture.Image
                    End If
                    ' The rotation angle is kept as text in AccessibleDescription.
                    objPicture.AccessibleDescription = ObjRotateAngle.ToString
                    If objBringToFront = True Then
                        objPicture.BringToFront()
                        objPicture.AccessibleDefaultActionDescription = 1
                    Else
                        objPicture.BringToFront()
                        objPicture.AccessibleDefaultActionDescription = 0
                    End If


                    CmbProperties.Items.Add(objPicture.AccessibleName & " <<Picture>>")
                    strControlNames.Add(ObjName, Nothing, Nothing, Nothing) 'Maintain the Object reference Collection with CmbProperties list Index
                    lIndexCount = lIndexCount + 1
                    Me.PropertyGrd.SelectedObject = ObjectWrapperFactory.CreateWrapperWithVisibleProperties(objPicture, propertyNames).Wrapper
                    AddHandler objPicture.MouseMove, AddressOf Dynamic_Button
                    AddHandler objPicture.MouseDown, AddressOf DynaMouse_Down
                    AddHandler objPicture.MouseUp, AddressOf DynaMouse_UP
                    AddHandler objPicture.Click, AddressOf DynaClick
                    AddHandler objPicture.DoubleClick, AddressOf DynaDblClick
                    AddHandler objPicture.LoadCompleted, AddressOf PaintPictureBox
                    picCount = picCount + 1
                    lSequenceNo = lSequenceNo + 1 'Increments  Sequence no after Creating each Picture for  TabIndex.
                    objPicture.TabIndex = CInt(lSequenceNo)
                    ' The new picture's combo entry is selected, which raises SelectedIndexChanged
                    ' and selects a control through CreateTextControl.
                    CmbProperties.SelectedIndex = strControlNames.Count - 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub CmbProperties_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles CmbProperties.MouseHover
        Call Me.ToolTipText(Me.CmbProperties, "Current Selected Text/Picture")
    End Sub
    ''' <summary>
    ''' Turns the chosen combo index into a control name. Index 0 maps to strControlNames(1). The
    ''' placeholder arguments never create a control when the name already exists, because only the
    ''' selection branch runs.
    ''' </summary>
    Private Sub CmbProperties_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbProperties.SelectedIndexChanged
        If Not CmbProperties.Text = "" Then
            CreateTextControl(strControlNames(CmbProperties.SelectedIndex + 1), "", 0, 0, 10, 10, 12, "Arial", FontStyle.Regular, "", "", "", 0, "", False, "", 0, "", False)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Lets the user add a custom image to a list. Backgrounds accept JPEG and other lists accept
    ''' GIF. The image is added to imglst under its full path, listed by file name with that path as
    ''' its image key, and copied into folderpath under the startup folder, replacing any file of
    ''' the same name.
    ''' </summary>
    Private Sub CustomImage(ByVal picbox As PictureBox, ByVal lv As ListView, ByVal imglst As ImageList, ByVal folderpath As String)
        OpenFileDialog1.Title = "Open Image File"
        If lv.Name = Me.lvBackgrounds.Name Then
            Me.OpenFileDialog1.Filter = "JPEG Files|*.jpg"
        Else
            Me.OpenFileDialog1.Filter = "Gif Files|*.gif"
        End If
        Me.OpenFileDialog1.FileName = ""
        Me.OpenFileDialog1.ShowDialog()
        ' An empty FileName after the dialog means it was cancelled, so nothing is added.
        If Not Me.OpenFileDialog1.FileName = "" Then
            Dim strPath As String
            strPath = Me.OpenFileDialog1.FileName.ToString
            Dim TImage As Image
            TImage = Image.FromFile(Me.OpenFileDialog1.FileName)

            ' The prompt appears when either dimension differs from the expected size. For
            ' example, a 700-wide, 792-high image asks first; a picture declined is released.
            If Me.LayoutHeight = 100 And (TImage.Height <> 792 Or TImage.Width <> 612) Then
                If MsgBox("Select Portrait Custom Image for better quality with Diemensions" & vbCrLf & "Height=792 and Width=612 and Resolution=96" & vbCrLf & " Do You want to continue with this image?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    imglst.Images.Add(OpenFileDialog1.FileName, TImage)
                    lv.Items.Add(My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileName).Name, OpenFileDialog1.FileName)
                    My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileName, Application.StartupPath & "/" & folderpath & "/" & My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileName).Name, True)
                Else
                    TImage.Dispose()
                End If
            ElseIf Me.LayoutHeight = 99 And (TImage.Height <> 612 Or TImage.Width <> 792) Then
                If MsgBox("Select Landscape Custom Image for better quality with Diemensions" & vbCrLf & "Height=612 and Width=792 and Resolution=96" & vbCrLf & " Do You want to continue with this image?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    imglst.Images.Add(OpenFileDialog1.FileName, TImage)
                    lv.Items.Add(My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileName).Name, OpenFileDialog1.FileName)
                    My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileName, Application.StartupPath & "/" & folderpath & "/" & My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileName).Name, True)
                Else
                    TImage.Dispose()
                End If
            Else
                imglst.Images.Add(OpenFileDialog1.FileName, TImage)
                lv.Items.Add(My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileName).Name, OpenFileDialog1.FileName)
                My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileName, Application.StartupPath & "/" & folderpath & "/" & My.Computer.FileSystem.GetFileInfo(OpenFileDialog1.FileName).Name, True)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Creates a new label with ObjNew True, so no existing-name search runs. It then passes
    ''' DynaClick a throwaway Label that carries only the new name. For example, with lblCount 3,
    ''' "label3" is created, lblCount becomes 4, and the throwaway gets "label" &amp; (4 - 1), which
    ''' is "label3" again.
    ''' </summary>
    Private Sub btnAddtext_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As New Label
        Me.CmbProperties.Text = "label" & lblCount
        CreateTextControl("label" & lblCount, "label" & lblCount, 0, 0, 20, 15, 12, "Arial", FontStyle.Regular, Color.Black.Name, "Transparent", "", 0, "", True, "Text", 0, 32, True)
        lbl.Name = "label" & lblCount - 1
        Me.DynaClick(lbl, e)
    End Sub
    ''' <summary>
    ''' Mouse-move handler shared by all dynamic controls. It first sets the cursor by hot zone,
    ''' then, while the left button is held, rotates, resizes or moves the control under the
    ''' pointer.
    ''' </summary>
    Public Sub Dynamic_Button(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim Name As String = Nothing
        If bdblClick = True Then Exit Sub
        If sender.GetType.ToString.Contains("PictureBox") Then
            Name = CType(sender, PictureBox).Name
        ElseIf sender.GetType.ToString.Contains("Label") Then
            Name = CType(sender, Label).Name
        End If
        Dim ctlDynamic As Control
        For Each ctlDynamic In Me.PicEnterData.Controls
            If ctlDynamic.Name = Name Then
                If ctlDynamic.Name.StartsWith("p") Then
                    ' The top-right 5-pixel corner is the rotation handle for both labels and
                    ' pictures. The other edges are resize zones for pictures only.
                    If e.X >= ctlDynamic.Width - 5 And e.Y <= 5 Then
                        ctlDynamic.Cursor = Cursors.SizeNWSE
                    ElseIf e.X >= ctlDynamic.Width - 5 Then
                        ctlDynamic.Cursor = Cursors.SizeAll
                    ElseIf e.Y >= ctlDynamic.Height - 5 Then
                        ctlDynamic.Cursor = Cursors.SizeAll
                    ElseIf e.Y > 0 And e.Y <= 5 Then
                        ctlDynamic.Cursor = Cursors.SizeAll
                    ElseIf e.X > 0 And e.X <= 5 Then
                        ctlDynamic.Cursor = Cursors.SizeAll
                    Else
                        ctlDynamic.Cursor = Cursors.Hand
                    End If
                Else
                    If ctlDynamic.Name.StartsWith("l") Then
                        If e.X >= ctlDynamic.Width - 5 And e.Y <= 5 Then
                            ctlDynamic.Cursor = Cursors.SizeNWSE
                        Else
                            ctlDynamic.Cursor = Cursors.Hand
                        End If
                    End If
                End If
                If e.Button = MouseButtons.Left Then
                    'on mousehover picturebox margin & Rotation Label & Picture
                    If ctlDynamic.Name.StartsWith("p") Then
                        If varRotate = False Then
                            If _mouseDown Then
                                ' Left and top edge drags move that edge and change the size by
                                ' the same amount the other way. For example, e.X = -10 moves Left
                                ' 10 pixels left and makes Width 10 pixels larger.
                                If mousepos = 1 Then
                                    ctlDynamic.Left += e.X
                                    ctlDynamic.Width += -e.X
                                ElseIf mousepos = 2 Then
                                    ctlDynamic.Top += e.Y
                                    ctlDynamic.Height += -e.Y
                                ElseIf mousepos = 3 Then
                                    ' Right and bottom edge drags set the width or the height to
                                    ' the pointer position inside the control.
                                    ctlDynamic.Width = e.X
                                Else
                                    ctlDynamic.Height = e.Y
                                End If
                            Else
                                ' Moving keeps the original grab point under the pointer. For
                                ' example, grabbed at (20, 15) with the mouse now at (25, 15), the
                                ' control moves 5 pixels right.
                                ctlDynamic.Left += e.X - xDIFF
                                ctlDynamic.Top += e.Y - yDIFF
                            End If
                        Else
                            ' The angle is the horizontal distance from where the rotation drag
                            ' started. Only values strictly between -360 and 360 reach the slider.
                            If e.X - varXAngDiff > -360 And e.X - varXAngDiff < 360 Then
                                bImageRotate = True
                                Me.SlideAngle.Value = CInt(e.X - varXAngDiff)
                            End If
                        End If
                    Else
                        If varRotate = True Then
                            If e.X - varXAngDiff > -360 And e.X - varXAngDiff < 360 Then
                                bImageRotate = True
                                Me.SlideAngle.Value = CInt(e.X - varXAngDiff)
                            End If
                        Else
                            ctlDynamic.Left += e.X - xDIFF
                            ctlDynamic.Top += e.Y - yDIFF
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Records what a press on a dynamic control starts. A right press opens the context menu at
    ''' the click point. A left press in the top-right corner starts rotation; any other left press
    ''' stores the grab point for moving. Presses near a picture's edges also start a resize.
    ''' </summary>
    Public Sub DynaMouse_Down(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim Name As String = Nothing
        If sender.GetType.ToString.Contains("PictureBox") Then
            Name = CType(sender, PictureBox).Name
        ElseIf sender.GetType.ToString.Contains("Label") Then
            Name = CType(sender, Label).Name
        End If
        Dim ctlDynamic As Control
        For Each ctlDynamic In Me.PicEnterData.Controls
            If ctlDynamic.Name = Name Then
                If e.Button = MouseButtons.Right Then
                    Me.cMenu.Show(ctlDynamic, New System.Drawing.Point(e.X, e.Y))
                ElseIf e.Button = MouseButtons.Left Then
                    If (e.X >= ctlDynamic.Width - 5 And e.Y <= 5) Then
                        varXAngDiff = e.X
                        varRotate = True
                    Else
                        varRotate = False
                    End If
                    ' The grab point is stored for every left press, including rotation presses.
                    xDIFF = e.X
                    yDIFF = e.Y
                Else
                End If
                If ctlDynamic.Name.StartsWith("p") Then
                    ' The right edge is tested first, so a press in the top-right corner also
                    ' starts a right-edge resize. Dynamic_Button checks varRotate before
                    ' _mouseDown, so rotation still wins.
                    If e.X >= ctlDynamic.Width - 5 Then
                        _mouseDown = True
                        mousepos = 3
                    ElseIf e.Y >= ctlDynamic.Height - 5 Then
                        _mouseDown = True
                        mousepos = 4
                    ElseIf e.X > 0 And e.X <= 5 Then
                        _mouseDown = True
                        mousepos = 1
                        varXSize = e.X + ctlDynamic.Width
                    ElseIf e.Y > 0 And e.Y <= 5 Then
                        _mouseDown = True
                        mousepos = 2
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Ends a picture's edge resize and restores the hand cursor. Labels are left as they are,
    ''' since they never start a resize.
    ''' </summary>
    Public Sub DynaMouse_UP(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim Name As String = Nothing
        If sender.GetType.ToString.Contains("PictureBox") Then
            Name = CType(sender, PictureBox).Name
        ElseIf sender.GetType.ToString.Contains("Label") Then
            Name = CType(sender, Label).Name
        End If
        Dim ctlDynamic As Control
        For Each ctlDynamic In Me.PicEnterData.Controls
            If ctlDynamic.Name = Name Then
                If ctlDynamic.Name.StartsWith("p") Then
                    _mouseDown = False
                    ctlDynamic.Cursor = Cursors.Hand
                End If
            End If
        Next
    End Sub
End Class
