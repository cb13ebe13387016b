Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Imaging
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler shared by canvas labels and pictures: it commits any open text editor, draws a
    ''' frame around the clicked control and clears frames on all others, syncs the angle slider,
    ''' and rewrites the matching CmbProperties entry.
    ''' </summary>
    Public Sub DynaClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ControlName As String
        ' Commits a pending in-place edit first, so clicking another control keeps the typed text
        ' instead of losing it.
        Dim ctlTextBox() As Control = PicEnterData.Controls.Find("Text1", True)
        If ctlTextBox.Length > 0 Then
            EditedLabel.Text = ctlTextBox(0).Text
            EditedLabel.BringToFront()
            PicEnterData.Controls.Remove(ctlTextBox(0))
        End If
        ' The sender type is tested by its type name; a sender that is neither type leaves
        ' ControlName unset.
        If sender.GetType().ToString().Contains("PictureBox") = True Then

            ControlName = CType(sender, PictureBox).Name
            cSelectedControl = ControlName
        ElseIf sender.GetType().ToString().Contains("Label") = True Then
            ControlName = CType(sender, Label).Name
            cSelectedControl = ControlName
        End If

        For Each ctl As Control In PicEnterData.Controls

            If ctl.Name = ControlName Then
                ShadSelectedControl = ctl
                bImageRotate = False
                ' AccessibleDescription stores the angle as text; it must parse as a number and
                ' lie within SlideAngle's Minimum..Maximum, or this assignment throws.
                SlideAngle.Value = CType(ctl.AccessibleDescription, Long)
                If ctl.GetType.Name = "Label" Then
                    Dim ctlLabel As Label
                    ctlLabel = CType(ctl, Label)
                    ctlLabel.BorderStyle = BorderStyle.FixedSingle
                    controlTOP = ctlLabel.Top
                    ControlLeft = ctlLabel.Left
                    ' Collection indexes start at 1, so a control stored third in strControlNames
                    ' (lCtrlName = 3) selects combo index 2.
                    For lCtrlName As Long = 1 To strControlNames.Count
                        If strControlNames.Item(lCtrlName) = ctl.Name Then
                            If CmbProperties.Items.Count > 0 Then
                                ' The guard keeps the index inside the combo range; when the combo
                                ' is shorter, lCurrentIndex keeps its previous value.
                                If CmbProperties.Items.Count > (lCtrlName - 1) Then
                                    CmbProperties.SelectedIndex = lCtrlName - 1
                                    lCurrentIndex = lCtrlName
                                End If
                            End If
                            ' The items are rebuilt through a temporary ComboBox because an item
                            ' is replaced by copying: only position lCurrentIndex - 1 gets the new
                            ' AccessibleName text, and every other item is copied unchanged.
                            Dim cmbtemp As New ComboBox
                            For lCount As Long = 0 To CmbProperties.Items.Count - 1
                                If (lCurrentIndex - 1) = lCount Then
                                    cmbtemp.Items.Add(ctl.AccessibleName + " <<Text>>")
                                Else
                                    cmbtemp.Items.Add(CmbProperties.Items.Item(lCount))
                                End If
                            Next
                            CmbProperties.Items.Clear()
                            For lCount As Long = 0 To cmbtemp.Items.Count - 1
                                CmbProperties.Items.Add(cmbtemp.Items.Item(lCount))
                            Next
                            ' Clearing the items drops the selection, so it is set again after the
                            ' rebuild.
                            CmbProperties.SelectedIndex = lCurrentIndex - 1
                            ' Stops at the first matching name, so a duplicate name later in
                            ' strControlNames is never used.
                            Exit For
                        End If
                    Next
                ElseIf ctl.GetType.Name = "PictureBox" Then
                    Dim ctlPicture As PictureBox
                    ctlPicture = CType(ctl, PictureBox)
                    pSelectedImage = ctlPicture.Image
                    ctlPicture.BorderStyle = BorderStyle.FixedSingle
                    For lCtrlName As Long = 1 To strControlNames.Count
                        If strControlNames.Item(lCtrlName) = ctl.Name Then
                            If CmbProperties.Items.Count > 0 Then
                                If CmbProperties.Items.Count > (lCtrlName - 1) Then
                                    CmbProperties.SelectedIndex = lCtrlName - 1
                                    lCurrentIndex = lCtrlName
                                End If
                            End If
                            Dim cmbtemp As New ComboBox
                            For lCount As Long = 0 To CmbProperties.Items.Count - 1
                                If (lCurrentIndex - 1) = lCount Then
                                    cmbtemp.Items.Add(ctl.AccessibleName + " <<Picture>>")
                                Else
                                    cmbtemp.Items.Add(CmbProperties.Items.Item(lCount))
                                End If
                            Next
                            CmbProperties.Items.Clear()
                            For lCount As Long = 0 To cmbtemp.Items.Count - 1
                                CmbProperties.Items.Add(cmbtemp.Items.Item(lCount))
                            Next
                            CmbProperties.SelectedIndex = lCurrentIndex - 1
                            Exit For
                        End If
                    Next

                End If
            Else
                ' Every control that is not the clicked one loses its frame, so at most one
                ' control shows a FixedSingle border.
                If ctl.GetType.Name = "Label" Then
                    Dim ctlLabel As Label
                    ctlLabel = CType(ctl, Label)
                    ctlLabel.BorderStyle = BorderStyle.None

                ElseIf ctl.GetType.Name = "PictureBox" Then
                    Dim ctlPicture As PictureBox
                    ctlPicture = CType(ctl, PictureBox)
                    ctlPicture.BorderStyle = BorderStyle.None
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Double-click handler: on a shade or border overlay it reopens that dialog for the base
    ''' control, on a plain picture it lets the user pick a new image file, and on a plain label it
    ''' places a multiline TextBox named "Text1" over the label for in-place editing.
    ''' </summary>
    Public Sub DynaDblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ControlName As String
        If sender.GetType().ToString().Contains("PictureBox") = True Then
            bdblClick = True
            ControlName = CType(sender, PictureBox).Name
            Dim ctl() As Control = PicEnterData.Controls.Find(ControlName, True)
            If ctl(0).Name.EndsWith("_Shade") Then
                ' Relies on the click that comes before a double-click having set
                ' ShadSelectedControl; for example "Pic3_Shade" becomes "Pic3" before the shading
                ' dialog opens.
                Dim tempCtl() As Control = PicEnterData.Controls.Find(ShadSelectedControl.Name.Replace("_Shade", ""), True)
                ShadSelectedControl = tempCtl(0)
                btnShadding_Click(sender, e)
            ElseIf ctl(0).Name.EndsWith("_Border") Then
                Dim tempCtl() As Control = PicEnterData.Controls.Find(ShadSelectedControl.Name.Replace("_Border", ""), True)
                ShadSelectedControl = tempCtl(0)
                btnBorder_Click(sender, e)
            Else
                Dim tempCtl As PictureBox
                tempCtl = CType(ctl(0), PictureBox)
                OpenFileDialog1.Title = "Select Image File"
                OpenFileDialog1.Filter = "All Graphic Files|*.jpg;*.bmp;*.gif|JPEG Files|*.jpg|Gif Files|*.gif|Bmp Files|*.bmp"
                ' Clearing FileName makes it stay empty when the dialog is cancelled, which the
                ' check below relies on.
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.InitialDirectory = Application.StartupPath & "/Pictures"
                OpenFileDialog1.ShowDialog()
                If OpenFileDialog1.FileName <> "" Then
                    tempCtl.Image = Image.FromFile(OpenFileDialog1.FileName)
                    ' ImageLocation is stored because btnSave_Click saves it as ObjImagePath.
                    tempCtl.ImageLocation = OpenFileDialog1.FileName
                    SelectedImageLocation = OpenFileDialog1.FileName
                    tempCtl.BackColor = Color.Transparent
                    CmbProperties_SelectedIndexChanged(sender, e)
                End If
            End If
            bdblClick = False

        ElseIf sender.GetType().ToString().Contains("Label") = True Then
            ControlName = CType(sender, Label).Name
            Dim ctl() As Control = PicEnterData.Controls.Find(ControlName, True)
            If ctl(0).Name.EndsWith("_TextShade") = True Then
                Dim tempCtl() As Control = PicEnterData.Controls.Find(ShadSelectedControl.Name.Replace("_TextShade", ""), True)
                ShadSelectedControl = tempCtl(0)
                btnShadding_Click(sender, e)
            ElseIf ctl(0).Name.EndsWith("_TextBorder") Then
                Dim tempCtl() As Control = PicEnterData.Controls.Find(ShadSelectedControl.Name.Replace("_TextBorder", ""), True)
                ShadSelectedControl = tempCtl(0)
                btnBorder_Click(sender, e)
            Else
                ' The editor starts from the label's Tag rather than its Text, because PaintLabel
                ' blanks Text on rotated labels while Tag keeps the real string.
                Dim ctlTextBox As New TextBox
                ' Adding the editor to PicEnterData below moves it out of the label and onto the
                ' canvas, so the label's Left and Top place it exactly over the label.
                ctlTextBox.Parent = ctl(0)
                EditedLabel = CType(ctl(0), Label)
                ctlTextBox.Text = ctl(0).Tag
                ' "Text1" is the fixed name that DynaClick, ResizeLabel, TextBoxKeyPress and
                ' TextBoxLostFocus use to find the editor, so only one editor is expected at a
                ' time.
                ctlTextBox.Name = "Text1"
                ctlTextBox.Width = ctl(0).Width
                ctlTextBox.Left = ctl(0).Left
                ctlTextBox.Top = ctl(0).Top
                ctlTextBox.Height = ctl(0).Height
                ctlTextBox.Visible = True
                ctlTextBox.Multiline = True
                PicEnterData.Controls.Add(ctlTextBox)
                ctlTextBox.BringToFront()
                ' Enter and Escape commit through TextBoxKeyPress; LostFocus and Leave both remove
                ' the editor, and the second removal finds nothing and does nothing.
                AddHandler ctlTextBox.KeyPress, New KeyPressEventHandler(AddressOf TextBoxKeyPress)
                AddHandler ctlTextBox.LostFocus, New EventHandler(AddressOf TextBoxLostFocus)
                AddHandler ctlTextBox.Leave, New EventHandler(AddressOf TextBoxLostFocus)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Paint handler that draws rotated label text: for a nonzero angle it turns the label into a
    ''' square sized by its longer side, clears Text so the default paint shows nothing, and draws
    ''' Tag rotated about the centre; for a zero angle it restores the normal auto-sized label.
    ''' </summary>
    Public Sub PaintLabel(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim ControlName As String = CType(sender, Label).Name
        If bdblClick = True Then Exit Sub
        Dim ctlArrayLabel() As Control = PicEnterData.Controls.Find(ControlName, True)
        If ctlArrayLabel.Length > 0 Then
            Dim lWidth, lHeight As Long
            lWidth = ctlArrayLabel(0).Width
            lHeight = ctlArrayLabel(0).Height
            ' An empty or non-numeric AccessibleDescription throws here.
            If CType(ctlArrayLabel(0).AccessibleDescription, Double) <> 0 Then
                ' For a 120x30 label the box becomes 120x120 and Top moves up by 60; once the box
                ' is square neither branch runs, so this shift happens only on the first rotated
                ' paint.
                If lWidth > lHeight Then
                    ctlArrayLabel(0).AutoSize = False
                    ctlArrayLabel(0).Height = lWidth
                    ctlArrayLabel(0).Width = lWidth
                    ' Width / 2 is a Double that VB rounds to even when stored in Top, so a width
                    ' of 121 gives 60.5 and moves Top by 60.
                    ctlArrayLabel(0).Top = ctlArrayLabel(0).Top - (ctlArrayLabel(0).Width / 2)
                ElseIf lHeight > lWidth Then
                    ctlArrayLabel(0).AutoSize = False
                    ctlArrayLabel(0).Width = lHeight
                    ctlArrayLabel(0).Height = lHeight
                    ctlArrayLabel(0).Left = ctlArrayLabel(0).Left - (ctlArrayLabel(0).Height / 2)
                End If
                ' The empty Text raises TextChanged, but TextChangedLabel ignores empty text, so
                ' Tag keeps the string drawn below.
                ctlArrayLabel(0).Text = ""
                Dim pntCenter As New Point(ctlArrayLabel(0).Width / 2, ctlArrayLabel(0).Height / 2)
                Dim drawFormat As New StringFormat(StringFormatFlags.NoClip)

                drawFormat.Alignment = StringAlignment.Center
                drawFormat.LineAlignment = StringAlignment.Center
                ' Moving the origin to the centre makes the rotation turn about the middle of the
                ' label, and the centred StringFormat centres the text on that point.
                e.Graphics.TranslateTransform(pntCenter.X, pntCenter.Y)
                e.Graphics.RotateTransform(CType(ctlArrayLabel(0).AccessibleDescription, Single))
                ' Alpha is forced to 255 so the text is always drawn fully opaque.
                Dim ForeColorBrush As New SolidBrush(Color.FromArgb(255, ctlArrayLabel(0).ForeColor))
                e.Graphics.DrawString(ctlArrayLabel(0).Tag, ctlArrayLabel(0).Font, ForeColorBrush, 0, 0, drawFormat)
                ForeColorBrush.Dispose()
                drawFormat.Dispose()
            Else
                ' AutoSize = False marks a label that an earlier rotated paint squared, so only
                ' such labels are restored.
                If ctlArrayLabel(0).AutoSize = False Then
                    ' Text is restored from Tag before AutoSize is turned back on, so the label
                    ' resizes to fit the text again.
                    ctlArrayLabel(0).Text = ctlArrayLabel(0).Tag
                    ctlArrayLabel(0).AutoSize = True
                    ' The side that the rotated paint shifted is moved back: Top for a label wider
                    ' than tall, Left for one taller than wide.
                    If ctlArrayLabel(0).Width > ctlArrayLabel(0).Height Then
                        ctlArrayLabel(0).Top = ctlArrayLabel(0).Top + (lHeight / 2)
                    Else
                        ctlArrayLabel(0).Left = ctlArrayLabel(0).Left + (lHeight / 2)
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies non-empty label text into Tag so that Tag always holds the last real string;
    ''' PaintLabel and DynaDblClick read it from there.
    ''' </summary>
    Public Sub TextChangedLabel(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ControlName As String = CType(sender, Label).Name
        Dim ctlArrayLabel() As Control = PicEnterData.Controls.Find(ControlName, True)
        If ctlArrayLabel.Length > 0 Then
            If ctlArrayLabel(0).Text <> "" Then
                ctlArrayLabel(0).Tag = ctlArrayLabel(0).Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps an open "Text1" editor the same size as its label; a sender whose type name starts
    ''' with "L" is treated as a Label.
    ''' </summary>
    Public Sub ResizeLabel(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.GetType.Name.StartsWith("L") Then
            Dim ControlName As String = CType(sender, Label).Name
            Dim ctlArrayLabel() As Control = PicEnterData.Controls.Find(ControlName, True)
            If ctlArrayLabel.Length > 0 Then
                Dim ctlTextbox() As Control = PicEnterData.Controls.Find("Text1", True)
                If ctlTextbox.Length > 0 Then
                    ctlTextbox(0).Size = ctlArrayLabel(0).Size
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter (13) or Escape (27) both copy the editor text into the label and remove the editor;
    ''' any other key copies the current editor text into the label straight away.
    ''' </summary>
    Public Sub TextBoxKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim ctlTextBox() As Control = PicEnterData.Controls.Find("Text1", True)
        If Asc(e.KeyChar) = Keys.Enter Or Asc(e.KeyChar) = Keys.Escape Then
            If ctlTextBox.Length > 0 Then
                EditedLabel.Text = ctlTextBox(0).Text
                EditedLabel.BringToFront()
                PicEnterData.Controls.Remove(ctlTextBox(0))
            End If

        Else
            If ctlTextBox.Length > 0 Then
                EditedLabel.Text = ctlTextBox(0).Text
            End If
        End If

    End Sub
    ''' <summary>
    ''' Copies the editor's text into the label and removes the editor; KeyPress copies the text
    ''' before its key is typed in, so the last key reaches the label only here.
    ''' </summary>
    Public Sub TextBoxLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim ctlTextBox() As Control = PicEnterData.Controls.Find("Text1", True)
        If ctlTextBox.Length > 0 Then
            EditedLabel.Text = ctlTextBox(0).Text
            PicEnterData.Controls.Remove(ctlTextBox(0))
        End If
    End Sub

    ''' <summary>
    ''' In data mode, inserts one tblLayoutObjects row per canvas control for the chosen layout path
    ''' and then calls MergeLayoutTemplate; in preview mode, writes the flyer to the file type the
    ''' user picks.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If currentGroup = "grpData" Then
            '-----------------------------Save the Layout in Database----------------------

            frmSaveLayout.ShowDialog()
            If IsNothing(layoutpath) Then Exit Sub
            Dim Path, sql, ForeColor, BackColor, ImagePath, SizeMode, strTextAlign As String
            Dim sequenceNo As Long
            Dim Bring As Integer
            Dim ctlClick As Control
            Dim imgImage As PictureBox
            Dim lblImage As Label
            If layoutpath <> "" Then
                Path = layoutpath
            Else
                ' Needs a selected layout item; removing the startup-path prefix stores a path
                ' relative to the application folder.
                Path = lvLayouts.SelectedItems(0).ImageKey.Remove(0, Application.StartupPath.Length)
            End If
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "/Flyers.mdb;" & _
            "Persist Security Info=False"
            If conn.State = ConnectionState.Closed Then conn.Open()
            Using conn
                Try

                    ' Each control is classified by the first letter of its name, ignoring case:
                    ' "p" is treated as a PictureBox and "l" as a Label.
                    For Each ctlClick In PicEnterData.Controls
                        '--------------Save for Picture Boxes ---------------
                        If ctlClick.Name.ToLower.StartsWith("p") = True Then
                            imgImage = CType(ctlClick, PictureBox)
                            sequenceNo = CType(ctlClick.AccessibleDescription, Long)
                            ImagePath = imgImage.ImageLocation
                            ' Saves images under the application folder as relative paths, so
                            ' /App/Pictures/a.jpg is stored as /Pictures/a.jpg when the startup
                            ' path is /App.
                            If ImagePath IsNot Nothing AndAlso ImagePath.StartsWith(Application.StartupPath) Then ImagePath = ImagePath.Remove(0, Application.StartupPath.Length)
                            ' Converting the enum to a String stores its numeric value, not its
                            ' name.
                            SizeMode = imgImage.SizeMode
                            strTextAlign = ""
                        ElseIf ctlClick.Name.ToLower.StartsWith("l") = True Then
                            lblImage = CType(ctlClick, Label)
                            strTextAlign = lblImage.TextAlign
                            ' Labels store "0" for image path, rotate angle and size mode.
                            ImagePath = 0
                            sequenceNo = 0
                            SizeMode = 0
                        End If
                        ' AccessibleDefaultActionDescription holds the bring-to-front value; an
                        ' empty value is saved as 0.
                        If ctlClick.AccessibleDefaultActionDescription <> "" Then
                            Bring = CType(ctlClick.AccessibleDefaultActionDescription, Integer)
                        Else
                            Bring = 0
                        End If
                        ' Opaque colours that are not named get a hex name starting with "ff", so
                        ' Color.FromArgb(255, 10, 20, 30) ("ff0a141e") is saved as "10,20,30",
                        ' while named colours such as "Red" are saved by name.
                        If ctlClick.ForeColor.Name.StartsWith("ff") Then
                            ForeColor = ctlClick.ForeColor.R & "," & ctlClick.ForeColor.G & "," & ctlClick.ForeColor.B
                        Else
                            ForeColor = ctlClick.ForeColor.Name
                        End If
                        If ctlClick.BackColor.Name.StartsWith("ff") Then
                            BackColor = ctlClick.BackColor.R & "," & ctlClick.BackColor.G & "," & ctlClick.BackColor.B
                        Else
                            BackColor = ctlClick.BackColor.Name
                        End If

                        sql = "Insert into tblLayoutObjects(LayoutPath,ObjName,ObjText,ObjXLoc,ObjYLoc,ObjWidth,ObjHeight,ObjFontSize,ObjFontName,ObjFontStyle,ObjForeColor,ObjBackColor,ObjImagePath,ObjRotateAngle,ObjSizeMode,ObjBringToFront,ObjSequenceNo,ObjAccessibleName,ObjTextAlign)values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        Dim cmd1 As OleDbCommand = New OleDbCommand(sql)
                        cmd1.Connection = conn
                        ' OLE DB binds "?" placeholders by position, so this order must match the
                        ' column list: sequenceNo fills ObjRotateAngle and TabIndex fills
                        ' ObjSequenceNo.
                        Dim values() As String = {Path, ctlClick.Name, ctlClick.Text, CStr(ctlClick.Location.X), CStr(ctlClick.Location.Y), CStr(ctlClick.Width), CStr(ctlClick.Height), CStr(ctlClick.Font.Size), ctlClick.Font.Name, CStr(ctlClick.Font.Style), ForeColor, BackColor, ImagePath, CStr(sequenceNo), SizeMode, CStr(Bring), CStr(ctlClick.TabIndex), ctlClick.AccessibleName, strTextAlign}
                        For Each value As String In values
                            ' Nothing values, such as an unset ImageLocation or AccessibleName,
                            ' are sent as empty strings.
                            cmd1.Parameters.AddWithValue("?", If(value, ""))
                        Next

                        cmd1.ExecuteNonQuery()


                    Next
                Catch ex As Exception
                    ' An error stops the loop and the save; rows already inserted for earlier
                    ' controls stay in the table, but no thumbnail is written for the layout.
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
            End Using
            If conn.State = ConnectionState.Open Then conn.Close()

            MergeLayoutTemplate(layoutpath)

        ElseIf currentGroup = "grpPreview" Then
            Try
                SaveFileDialog1.FileName = ""
                SaveFileDialog1.Title = "Save Image File"
                SaveFileDialog1.Filter = "JPEG Files|*.jpg|Gif Files|*.gif|Bmp Files|*.bmp|Tiff Files|*.tiff|Pdf Files|*.pdf"
                SaveFileDialog1.ShowDialog()
                If SaveFileDialog1.FileName <> "" Then
                    SaveFileDialog1.OverwritePrompt = True
                    SaveFileDialog1.AddExtension = True
                    ' The extension is compared in lower case, so ".PDF" and ".pdf", ".JPG" and
                    ' ".jpg" and so on produce the same output.
                    Dim ext As String = LCase(My.Computer.FileSystem.GetFileInfo(SaveFileDialog1.FileName).Extension)
                    If ext = ".pdf" Then
                        ' The PDF comes from CurrentFlyer/Flyer.bmp, not from m_OrigImage: the
                        ' bitmap goes into a one-row dataset that the Crystal report binds to.
                        Dim repImageDataSet As dsImageReport = New dsImageReport
                        Dim imageRow As dsImageReport.ImageRow = repImageDataSet.Image.NewImageRow
                        imageRow.Name = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "/CurrentFlyer/Flyer.bmp").Name
                        imageRow.Photo = GetImageData(Application.StartupPath & "/CurrentFlyer/Flyer.bmp")
                        repImageDataSet.Image.Rows.Add(imageRow)
                        If LayoutHeight = 100 Then
                            Dim rptPortrait As rptPortrait = New rptPortrait
                            rptPortrait.SetDataSource(repImageDataSet)
                            Me.CrystalReportViewer1.ReportSource = rptPortrait
                            Me.CrystalReportViewer1.Zoom(50)
                            rptPortrait.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, SaveFileDialog1.FileName)
                            Me.CrystalReportViewer1.Refresh()
                        ElseIf LayoutHeight = 99 Then
                            Dim rptLandscapeDoc As rptLandscape = New rptLandscape
                            rptLandscapeDoc.SetDataSource(repImageDataSet)
                            Me.CrystalReportViewer1.ReportSource = rptLandscapeDoc
                            Me.CrystalReportViewer1.Zoom(50)
                            rptLandscapeDoc.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, SaveFileDialog1.FileName)
                            Me.CrystalReportViewer1.Refresh()
                        End If
                    ElseIf ext = ".jpg" Then
                        Dim myImageCodecInfo As ImageCodecInfo
                        Dim myEncoder As System.Drawing.Imaging.Encoder
                        Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter
                        Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters

                        myImageCodecInfo = GetEncoderInfo("image/jpeg")
                        myEncoder = System.Drawing.Imaging.Encoder.Quality
                        myEncoderParameters = New EncoderParameters(1)
                        ' Quality 100 is passed as a Long to match the EncoderParameter overload
                        ' that takes a 64-bit value.
                        myEncoderParameter = New EncoderParameter(myEncoder, 100L)
                        myEncoderParameters.Param(0) = myEncoderParameter
                        m_OrigImage.Save(SaveFileDialog1.FileName, myImageCodecInfo, myEncoderParameters)
                    ElseIf ext = ".gif" Then
                        Dim myImageCodecInfo As ImageCodecInfo
                        Dim myEncoder As System.Drawing.Imaging.Encoder
                        Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter
                        Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters

                        myImageCodecInfo = GetEncoderInfo("image/gif")
                        myEncoder = System.Drawing.Imaging.Encoder.Quality
                        myEncoderParameters = New EncoderParameters(1)
                        myEncoderParameter = New EncoderParameter(myEncoder, 100L)
                        myEncoderParameters.Param(0) = myEncoderParameter
                        m_OrigImage.Save(SaveFileDialog1.FileName, myImageCodecInfo, myEncoderParameters)
                    ElseIf ext = ".bmp" Then
                        ' BMP and TIFF are saved with the built-in formats and no encoder
                        ' parameters.
                        m_OrigImage.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                    ElseIf ext = ".tiff" Then
                        m_OrigImage.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Tiff)
                    End If
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Searches the installed GDI+ encoders for an exact MimeType match such as "image/jpeg" and
    ''' returns Nothing when no encoder matches.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders() As ImageCodecInfo

        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function

End Class
