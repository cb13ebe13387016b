Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a text item under a default name. If a label with the plain name for the current
    ''' counter already exists anywhere under PicEnterData, the name gets a "labelNew" prefix
    ''' instead so that it cannot clash.
    ''' </summary>
    Private Sub btnAddtext_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddtext.Click
        Dim lbl As New Label
        Dim strLabels() As Control
        strLabels = PicEnterData.Controls.Find("label" + lblCount.ToString, True)

        If strLabels.Length > 0 Then
            Me.CreateTextControl("labelNew" + lblCount.ToString, "Text", 0, 0, 20, 15, 12, "Arial", 0, System.Drawing.Color.Black.Name, "Transparent", "", 0, "", False, "Text", 0.0, 32, True)
            lbl.Name = "labelNew" + CStr(lblCount - 1)
        Else
            Me.CreateTextControl("label" + lblCount.ToString, "Text", 0, 0, 20, 15, 12, "Arial", 0, System.Drawing.Color.Black.Name, "Transparent", "", 0, "", False, "Text", 0.0, 32, True)
            lbl.Name = "label" + CStr(lblCount - 1)
        End If
        ' DynaClick gets a fresh Label that has no parent and carries only the name of the control
        ' just created, so the name is the only information it receives.
        DynaClick(lbl, e)
    End Sub

    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage.Click
        Dim strPics() As Control

        strPics = PicEnterData.Controls.Find("pictureBox" + picCount.ToString, True)

        If strPics.Length > 0 Then
            CreateTextControl("pictureBoxNew" + CStr(picCount), "pictureBox" + CStr(picCount), 0, 0, 135, 135, 12, "Arial", 0, "", "Blue", "", 0, "1", False, "Picture", 0.0, "", True)
            ' Puts the new picture's name into the combo. For example, if picCount was 3 before
            ' the call and has advanced to 4, the text becomes "pictureBoxNew3" or "pictureBox3",
            ' matching the name just passed in.
            CmbProperties.Text = "pictureBoxNew" + CStr(picCount - 1)
        Else
            CreateTextControl("pictureBox" + CStr(picCount), "pictureBox" + CStr(picCount), 0, 0, 135, 135, 12, "Arial", 0, "", "Blue", "", 0, "1", False, "Picture", 0.0, "", True)
            CmbProperties.Text = "pictureBox" + CStr(picCount - 1)
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected item from the canvas, from the combo and from strControlNames, then
    ''' selects the last combo entry.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        If CmbProperties.Text <> "" Then
            Dim strControls() As Control

            ' Three guards run in turn: an empty combo, a zero index (no selection) and an index
            ' past the end of the collection each end the handler before anything is removed.
            If lCurrentIndex = 0 Then
                MsgBox("Select Some Control to Delete", MsgBoxStyle.Information, "PRIVIVEX Flyer Creator")
                Exit Sub
            End If

            If strControlNames.Count < lCurrentIndex Then
                Exit Sub
            End If

            If strControlNames.Count > 0 Then
                ' Find searches nested children too, and only the first match is used.
                strControls = PicEnterData.Controls.Find(CStr(strControlNames.Item(lCurrentIndex)), True)

                ' The check compares the runtime type name, so only an exact PictureBox has its
                ' image cleared.
                If strControls(0).GetType.Name = "PictureBox" Then
                    Dim objPictureBox As PictureBox

                    objPictureBox = strControls(0)

                    objPictureBox.Image = Nothing
                    objPictureBox.ImageLocation = Nothing

                End If

                ' RemoveByKey matches the control's Name, which is the same string that was used
                ' for the Find above.
                PicEnterData.Controls.RemoveByKey(CStr(strControlNames.Item(lCurrentIndex)))

                ' This removes whatever the combo has selected, so it relies on the combo
                ' selection and lCurrentIndex pointing at the same item.
                CmbProperties.Items.Remove(CmbProperties.SelectedItem)
                strControlNames.Item(lCurrentIndex).Remove(0, 1)
                ' Later names in the collection shift down one position, so any stored index above
                ' the removed one now refers to the next item.
                strControlNames.Remove(CInt(lCurrentIndex))

                lIndexCount = lIndexCount - 1
            End If

            ' When the combo is empty this sets the index to -1, which clears the selection.
            CmbProperties.SelectedIndex = CmbProperties.Items.Count - 1
        End If

    End Sub

    Private Sub MenuSendToBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSendToBack.Click
        Dim ctrls() As Control
        If cSelectedControl <> "" Then
            ctrls = PicEnterData.Controls.Find(cSelectedControl, True)
            ' SendToBack moves the control to the end of PicEnterData.Controls, which is the back
            ' of the z-order.
            ctrls(0).SendToBack()
            ' This field stores a front/back flag. The integer is converted to the string "0"
            ' here, and bring-to-front writes "1".
            ctrls(0).AccessibleDefaultActionDescription = 0
            Dim lControl As Control
            ' Renumbers the tab order so the item sent back gets 0 and every other item moves up
            ' one. For example, others at 0, 1 and 2 become 1, 2 and 3.
            For Each lControl In PicEnterData.Controls
                If lControl.Name = ctrls(0).Name Then
                    lControl.TabIndex = 0
                Else
                    lControl.TabIndex = lControl.TabIndex + 1
                End If
            Next
        End If
    End Sub

    Private Sub MenuBringToFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBringToFront.Click
        Dim Ctrls() As Control
        If cSelectedControl <> "" Then
            Ctrls = PicEnterData.Controls.Find(cSelectedControl, True)
            ' BringToFront moves the control to index 0 of PicEnterData.Controls.
            Ctrls(0).BringToFront()
            lSequenceNo = lSequenceNo + 1
            Ctrls(0).TabIndex = lSequenceNo
            Ctrls(0).AccessibleDefaultActionDescription = 1
        End If
    End Sub

    Private Sub RotateText()
    End Sub

    ''' <summary>
    ''' Rotates pSelectedImage by SlideAngle degrees into a new bitmap sized to the rotated bounding
    ''' box and shows it in pic. Because it always starts from pSelectedImage, repeated calls do not
    ''' add up.
    ''' </summary>
    Sub RotateImage(ByVal pic As PictureBox, ByVal SlideAngle As Long)
        Cursor.Current = Cursors.WaitCursor
        Me.SlideAngle.Value = SlideAngle

        ' Both file checks only warn and execution carries on. Only a missing pSelectedImage ends
        ' the method early.
        If pic.ImageLocation = "" Then
            MsgBox("Unable to Find the Image", MsgBoxStyle.OkOnly)
        End If
        If Not My.Computer.FileSystem.FileExists(pic.ImageLocation) Then
            MsgBox("Unable to Find the Image", MsgBoxStyle.OkOnly)
        End If
        If pSelectedImage Is Nothing Then
            Cursor.Current = Cursors.Default
            Return
        End If

        Dim bm_dest As Bitmap
        ' Get the bitmap.
        Dim bm As Bitmap

        bm = New Bitmap(pSelectedImage)

        Dim wid, hgt As Single

        ' The corners come from the box size, not the image size, so the image is scaled to the
        ' box before it is rotated.
        wid = pic.Width
        hgt = pic.Height

        ' Make an array defining the image corners.
        Dim corners(3) As Point
        corners(0) = New Point(0, 0)             ' Upper left.
        corners(1) = New Point(wid, 0)           ' Upper right.
        corners(2) = New Point(0, hgt)             ' Lower left.
        corners(3) = New Point(wid, hgt)     ' Lower right.

        ' Shift so the image center is at the origin.
        Dim cx, cy As Single
        ' Corners are Integer points, so the shift rounds to even. For a 135-wide box the centre
        ' is 67.5, giving X = -68 for 0 and 68 for 135.
        cx = wid / 2
        cy = hgt / 2
        Dim i As Long
        For i = 0 To 3
            corners(i).X -= cx
            corners(i).Y -= cy
        Next i

        ' Rotate.
        Dim sin_theta, cos_theta As Single
        ' The angle is negated so that, with screen Y pointing down, a positive slider value turns
        ' the image clockwise. At 90 degrees the upper-right corner (68,-68) maps to (68,68),
        ' which is lower right.
        Dim theta As Single = -SlideAngle * Math.PI / 180.0
        sin_theta = Math.Sin(theta)
        cos_theta = Math.Cos(theta)

        For i = 0 To 3
            Dim X As Single = corners(i).X
            Dim Y As Single = corners(i).Y
            ' X and Y are copied before the assignment so that the new Y still uses the original
            ' X.
            corners(i).X = CInt(X * cos_theta + Y * sin_theta)
            corners(i).Y = CInt(-X * sin_theta + Y * cos_theta)
        Next i

        ' Translate so X >= 0 and Y >= 0 for all corners.
        Dim xmin, ymin As Single
        ' The minimum X and Y are found and subtracted so that every corner lands at or above
        ' zero.
        xmin = corners(0).X
        ymin = corners(0).Y
        For i = 1 To 3
            If xmin > corners(i).X Then xmin = corners(i).X
            If ymin > corners(i).Y Then ymin = corners(i).Y
        Next i
        For i = 0 To 3
            corners(i).X -= xmin
            corners(i).Y -= ymin
        Next i

        ' Create the result Bitmap and Graphics objects.
        bm_dest = New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))
        ' The target size is -2 * xmin by -2 * ymin, which equals the bounding-box size because
        ' the rotated corners are symmetric about the origin. At 0 degrees on a 135 box this gives
        ' 136.
        Dim gr_dest As Graphics = Graphics.FromImage(bm_dest)

        ' Draw the result onto the output Bitmap.
        ReDim Preserve corners(2)
        ' DrawImage with three points maps the image to a parallelogram given by its upper-left,
        ' upper-right and lower-left corners. The fourth corner is implied, which is why the array
        ' was trimmed to three.
        gr_dest.DrawImage(bm, corners)
        gr_dest.Dispose()
        bm.Dispose()

        pic.Image = bm_dest
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Draws every label and picture onto the background bitmap, converting screen positions to
    ''' image pixels, then saves the result as BMP and as JPEG at quality 100.
    ''' </summary>
    Private Sub MergeTemplate()
        'save original Image into BackImage before Merging any picture/Text 
        m_OrigImage = Me.PicEnterData.BackgroundImage
        PicBackImage.SizeMode = PictureBoxSizeMode.AutoSize
        MergePicOnBgImage()
        PicBackImage.Image = Image.FromFile(Application.StartupPath & "/CurrentFlyer/bg1.bmp")

        Dim i As Integer
        Dim ctrl As Control
        Dim iCount As Long

        iCount = PicEnterData.Controls.Count

        'BackgroundImage value
        Dim h As Long, h1 As Double, w As Long, w1 As Long, h2 As Long, ratio As Double

        ' The background is fitted into PicEnterData with its longer side 2 pixels short and
        ' centred on the other axis. ratio converts screen pixels to image pixels. For example, a
        ' 1200x1800 image in a box 500 tall gives h = 498, h1 = 1.5, w = 332 and ratio = 1200/332,
        ' about 3.61.
        If Me.PicEnterData.BackgroundImage.Height > Me.PicEnterData.BackgroundImage.Width Then
            h = Me.PicEnterData.Height - 2
            h1 = Me.PicEnterData.BackgroundImage.Height / Me.PicEnterData.BackgroundImage.Width
            w = CLng(h / h1)
            w1 = CLng((Me.PicEnterData.Width - w) / 2)
            ratio = Me.PicEnterData.BackgroundImage.Width / w
        ElseIf Me.PicEnterData.BackgroundImage.Height <= Me.PicEnterData.BackgroundImage.Width Then
            w = Me.PicEnterData.Width - 2
            h1 = Me.PicEnterData.BackgroundImage.Width / Me.PicEnterData.BackgroundImage.Height
            h = CLng(w / h1)
            h2 = CLng((Me.PicEnterData.Height - h) / 2)
            ratio = Me.PicEnterData.BackgroundImage.Height / h
        End If

        ' Walks the Controls collection from the last index to the first. Index 0 is frontmost, so
        ' back items are drawn first and front items paint over them.
        For i = 0 To iCount - 1
            Dim index As Integer = CInt(iCount - i)
            ctrl = PicEnterData.Controls(index - 1)
            If ctrl.GetType.Name = "Label" Then
                ' Helper labels are recognised only by these name suffixes and are left out of the
                ' merge.
                If ctrl.Name.EndsWith("_TextShade") Or ctrl.Name.EndsWith("_TextBorder") Then
                    Continue For
                Else
                    Dim lblCopy As Label = New Label
                    Dim LblTemp As Label
                    LblTemp = ctrl
                    lblCopy.Parent = PicBackImage
                    lblCopy.Text = ctrl.Text
                    lblCopy.Font = ctrl.Font
                    lblCopy.Size = ctrl.Size
                    lblCopy.BackColor = ctrl.BackColor
                    lblCopy.Parent = PicEnterData
                    lblCopy.ForeColor = ctrl.ForeColor
                    lblCopy.TextAlign = LblTemp.TextAlign

                    Dim ORect As System.Drawing.Rectangle

                    ' Removes the centring margin (w1 for a portrait image, h2 for a landscape
                    ' one) and then scales. For example, with w1 = 84 and ratio 3.61, a label at X
                    ' = 100 lands at about 58.
                    If Me.PicEnterData.BackgroundImage.Height > Me.PicEnterData.BackgroundImage.Width Then
                        ORect = New System.Drawing.Rectangle(CInt(((ctrl.Location.X - w1)) * ratio), CInt(ctrl.Location.Y * ratio), CInt(ctrl.Width * ratio), CInt(ctrl.Height * ratio))
                    Else
                        ORect = New System.Drawing.Rectangle(CInt((ctrl.Location.X) * ratio), CInt((ctrl.Location.Y - h2) * ratio), CInt(ctrl.Width * ratio), CInt(ctrl.Height * ratio))
                    End If

                    ' Labels that are rotated, or have empty text, are drawn with GDI+ DrawString.
                    ' All others are rendered by the control itself. CDbl throws unless
                    ' AccessibleDescription holds a numeric string, so every label needs one.
                    If CDbl(ctrl.AccessibleDescription) <> 0 Or ctrl.Text = "" Then
                        If lblCopy.Width = Nothing Then
                            ctrl.Text = "  "
                            ctrl.Width = 5
                        End If
                        Dim bmImage As Bitmap
                        ' The bitmap has the control's screen size, and the DrawImage call further
                        ' down stretches it to ORect.
                        bmImage = New Bitmap(ctrl.Width, ctrl.Height)
                        Dim gOldGraph As Graphics = Graphics.FromImage(bmImage)
                        Dim OldPnt As Point

                        Dim TextFormat As New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.NoClip)
                        ' The origin moves to the centre, the top-left or the bottom-right
                        ' depending on the alignment, so the rotation pivots there and the text is
                        ' anchored to that point by the matching StringAlignment.
                        If LblTemp.TextAlign = System.Drawing.ContentAlignment.TopCenter Or LblTemp.TextAlign = System.Drawing.ContentAlignment.BottomCenter Or LblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter Then
                            OldPnt = New Point(CInt(ctrl.Width / 2), CInt(ctrl.Height / 2))
                            TextFormat.Alignment = StringAlignment.Center
                            TextFormat.LineAlignment = StringAlignment.Center
                            gOldGraph.TranslateTransform(OldPnt.X, OldPnt.Y)
                        ElseIf LblTemp.TextAlign = System.Drawing.ContentAlignment.BottomLeft Or LblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft Or LblTemp.TextAlign = System.Drawing.ContentAlignment.TopLeft Then
                            OldPnt = New Point(0, 0)
                            TextFormat.Alignment = StringAlignment.Near
                            TextFormat.LineAlignment = StringAlignment.Near
                            gOldGraph.TranslateTransform(OldPnt.X, OldPnt.Y)
                        ElseIf LblTemp.TextAlign = System.Drawing.ContentAlignment.BottomRight Or LblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleRight Or LblTemp.TextAlign = System.Drawing.ContentAlignment.TopRight Then
                            OldPnt = New Point(ctrl.Width, ctrl.Height)
                            TextFormat.Alignment = StringAlignment.Far
                            TextFormat.LineAlignment = StringAlignment.Far
                            gOldGraph.TranslateTransform(OldPnt.X, OldPnt.Y)
                        End If

                        If CDbl(ctrl.AccessibleDescription) <> 0 Then

                            ' The rotation comes after the translation, so it turns about the
                            ' anchor point chosen above.
                            gOldGraph.RotateTransform(CSng(ctrl.AccessibleDescription))
                        End If

                        ' The alpha is forced to 255, so the text is always drawn fully opaque.
                        Dim TextBrush As New SolidBrush(System.Drawing.Color.FromArgb(255, ctrl.ForeColor))
                        Dim ShadeBr As SolidBrush

                        ' Color.Name is a hex ARGB string for colours without a name. A leading
                        ' "ff" marks an opaque custom colour, which is kept as it is. Named
                        ' colours such as Transparent are rebuilt from their name.
                        If ctrl.BackColor.Name.StartsWith("ff") = True Then
                            ShadeBr = New SolidBrush(System.Drawing.Color.FromArgb(255, ctrl.BackColor))
                        Else
                            ShadeBr = New SolidBrush(System.Drawing.Color.FromName(ctrl.BackColor.Name))
                        End If

                        ' The label's own font size: the bitmap has the label's screen size, and
                        ' stretching it into ORect below does the scaling.
                        Dim TextFont As New System.Drawing.Font(ctrl.Font.FontFamily, ctrl.Font.Size, ctrl.Font.Style)
                        ' The drawn text comes from Tag, not Text, so Tag must hold the label's
                        ' content.
                        gOldGraph.DrawString(CStr(ctrl.Tag), TextFont, TextBrush, 0, 0, TextFormat)

                        ' The cast does not copy, so this drawing lands on the same Bitmap object
                        ' that was read from PicEnterData.BackgroundImage.
                        Dim bmDest1 As Bitmap = CType(m_OrigImage, Bitmap)

                        Dim ImgGrp As Graphics = Graphics.FromImage(bmDest1)
                        ' The backing rectangle is filled only when the label's colour is not
                        ' Transparent.
                        If ShadeBr.Color <> System.Drawing.Color.Transparent Then
                            ImgGrp.FillRectangle(ShadeBr, ORect)
                        End If


                        ImgGrp.DrawImage(bmImage, ORect)

                        ImgGrp.Dispose()
                        m_OrigImage = bmDest1
                        ' The copy label is taken off the canvas again, with what drew the text.
                        lblCopy.Dispose()
                        gOldGraph.Dispose()
                        bmImage.Dispose()
                        TextFont.Dispose()
                        TextBrush.Dispose()
                        ShadeBr.Dispose()

                    Else

                        Dim zoom As Single
                        zoom = CSng(ratio)
                        ' The font is scaled by ratio, so the control renders at image resolution
                        ' before DrawToBitmap captures it.
                        Dim objFont As New System.Drawing.Font(lblCopy.Font.Name, lblCopy.Font.Size * zoom, lblCopy.Font.Style)
                        lblCopy.Font = objFont

                        lblCopy.Left = ORect.Left
                        lblCopy.Top = ORect.Top


                        ' The clone must sit on a parent before it is rendered. AutoSize lets it
                        ' grow to fit the scaled font.
                        Me.PicBackImage.Controls.Add(lblCopy)
                        lblCopy.BringToFront()
                        lblCopy.AutoSize = True

                        Dim bmImage, bmDest as Bitmap
                        bmImage = New Bitmap(ORect.Width, ORect.Height)
                        ' Only the label's client area is captured, into a bitmap the size of
                        ' ORect.
                        lblCopy.DrawToBitmap(bmImage, lblCopy.ClientRectangle)
                        bmDest = CType(m_OrigImage, Bitmap)

                        Dim ImgGrp As Graphics = Graphics.FromImage(bmDest)

                        ImgGrp.DrawImage(bmImage, ORect)
                        ImgGrp.Dispose()
                        m_OrigImage = bmDest
                        lblCopy.Dispose()
                    End If

                End If
            ElseIf ctrl.GetType.Name = "PictureBox" Then
                Dim PicTemp As PictureBox
                PicTemp = ctrl
                ' A picture box without an image adds nothing to the merge.
                If PicTemp.Image Is Nothing Then
                Else
                    Dim bmDest As Bitmap = CType(m_OrigImage, Bitmap)
                    ' The cast requires that the picture's image actually be a Bitmap.
                    Dim bmTemp As Bitmap = CType(PicTemp.Image, Bitmap)
                    Dim ImgGrp As Graphics = Graphics.FromImage(bmDest)

                    Dim newRect As RectangleF

                    If Me.PicEnterData.BackgroundImage.Height > Me.PicEnterData.BackgroundImage.Width Then
                        ' The position uses the same margin and ratio mapping as labels, but keeps
                        ' fractional coordinates in a RectangleF.
                        newRect = New RectangleF(CSng((PicTemp.Location.X - w1) * ratio), CSng((PicTemp.Location.Y * ratio)), CSng((PicTemp.Width * ratio)), CSng((PicTemp.Height * ratio)))
                    Else
                        newRect = New RectangleF(CSng((PicTemp.Location.X) * ratio), CSng((PicTemp.Location.Y - h2) * ratio), CSng(PicTemp.Width * ratio), CSng(PicTemp.Height * ratio))
                    End If
                    ImgGrp.DrawImage(bmTemp, newRect)
                    ImgGrp.Dispose()
                    m_OrigImage = bmDest
                End If
            End If
        Next

        PicBackImage.Image = Nothing

        ' Both outputs go to the CurrentFlyer folder beside the executable, overwriting any
        ' earlier flyer.
        m_OrigImage.Save(Application.StartupPath & "/CurrentFlyer/Flyer.bmp", Imaging.ImageFormat.Bmp)

        Dim jpgEncoder As ImageCodecInfo = GetEncoderInfo("image/jpeg")

        ' Create an Encoder object for the Quality parameter category.
        Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality

        ' Create an EncoderParameters object.
        ' An EncoderParameters object has an array of EncoderParameter
        ' objects. In this case, there is only one
        ' EncoderParameter object in the array.
        Dim myEncoderParameters As New EncoderParameters(1)

        ' Save the bitmap as a JPG/JPEG file with quality level 100.
        Dim myEncoderParameter As New EncoderParameter(myEncoder, 100L)
        ' There is a single parameter, JPEG quality, set to its maximum of 100.
        myEncoderParameters.Param(0) = myEncoderParameter

        m_OrigImage.Save(Application.StartupPath & "/CurrentFlyer/Flyer.jpg", jpgEncoder, myEncoderParameters)

        lvLayouts.BackColor = Color.WhiteSmoke

    End Sub

End Class
