Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.Drawing.Imaging
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Burns the designed items into the full-resolution background. Each on-screen rectangle is
    ''' mapped back to image pixels, the item is drawn at that scale, and the result is written to
    ''' bg1.bmp in the CurrentFlyer folder. Any exception, including a failed cast or save, is
    ''' shown in a message box.
    ''' </summary>
    Private Sub MergePicOnBgImage()
        Try
            ' A copy is drawn on, so the Bitmap that PicEnterData is showing stays as it was.
            m_OrigImage = New Bitmap(PicEnterData.BackgroundImage)
            PicBackImage.SizeMode = PictureBoxSizeMode.AutoSize

            Dim ratio, Multi As Double
            Dim ImageX, ImageY, XStartPoint, YStartPoint, CtrlCount As Long
            If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then 'Portrait
                ImageY = PicEnterData.Height - 2
                Multi = PicEnterData.BackgroundImage.Height / PicEnterData.BackgroundImage.Width
                ImageX = ImageY / Multi
                XStartPoint = (PicEnterData.Width - ImageX) / 2
                ratio = PicEnterData.BackgroundImage.Width / ImageX

            ElseIf PicEnterData.BackgroundImage.Height <= PicEnterData.BackgroundImage.Width Then      'Landscape
                ImageX = PicEnterData.Width - 2
                Multi = PicEnterData.BackgroundImage.Width / PicEnterData.BackgroundImage.Height
                ImageY = ImageX / Multi
                YStartPoint = (PicEnterData.Height - ImageY) / 2
                ratio = PicEnterData.BackgroundImage.Height / ImageY

            End If


            ' The count is taken once, before the loop starts adding and moving helper labels.
            CtrlCount = PicEnterData.Controls.Count
            For i1 As Integer = 0 To CtrlCount - 1
                Dim tmpCntrl As Control
                ' Walks from the last control to the first. Index 0 is the front of the z-order,
                ' so back-most items are painted first and front-most ones end up on top.
                Dim index As Integer = CtrlCount - i1
                tmpCntrl = PicEnterData.Controls(index - 1)
                If tmpCntrl.GetType.Name = "Label" Then

                    ' Only labels with these name suffixes are rendered; all other labels are left
                    ' out of the merged image.
                    If tmpCntrl.Name.EndsWith("_TextShade") Or tmpCntrl.Name.EndsWith("_TextBorder") Then

                        Dim DesFont As Font = tmpCntrl.Font
                        Dim ClientRect As Rectangle
                        If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then ' if portarait
                            ' Continuing the example, a label at (150, 100) sized 100x30 maps to
                            ' about (301, 301) with a size of 301x90 in image pixels.
                            ClientRect = New Rectangle((tmpCntrl.Location.X - XStartPoint) * ratio, tmpCntrl.Location.Y * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                        Else
                            ClientRect = New Rectangle(tmpCntrl.Location.X * ratio, (tmpCntrl.Location.Y - YStartPoint) * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                        End If

                        If tmpCntrl.Name.EndsWith("_TextShade") Then

                            ' A copy label is built from the on-screen one so it can be rescaled
                            ' without touching the original.
                            Dim l1 As New Label
                            Dim l2 As Label
                            l2 = tmpCntrl
                            l1.Parent = PicBackImage
                            l1.Text = tmpCntrl.Text
                            l1.Font = tmpCntrl.Font
                            l1.Size = tmpCntrl.Size
                            l1.BackColor = tmpCntrl.BackColor
                            l1.Parent = PicEnterData
                            l1.ForeColor = tmpCntrl.ForeColor
                            l1.TextAlign = l2.TextAlign
                            If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then ' if portarait
                                ClientRect = New Rectangle((tmpCntrl.Location.X - XStartPoint) * ratio, tmpCntrl.Location.Y * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                            Else
                                ClientRect = New Rectangle(tmpCntrl.Location.X * ratio, (tmpCntrl.Location.Y - YStartPoint) * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                            End If

                            Dim SingleScale As Single
                            SingleScale = CSng(ratio)
                            ' Scaling the font by the same factor keeps the text the same size
                            ' relative to the background as it appears on screen.
                            DesFont = New Font(l1.Font.Name, (l1.Font.Size * SingleScale), l1.Font.Style)
                            l1.Font = DesFont

                            l1.Left = ClientRect.Left
                            l1.Top = ClientRect.Top
                            PicBackImage.Controls.Add(l1)
                            l1.BringToFront()
                            l1.AutoSize = True

                            ' The label is rasterised into a bitmap of the scaled size, which is
                            ' then drawn into ClientRect on the canvas.
                            Dim bm2 As New Bitmap(ClientRect.Width, ClientRect.Height)
                            l1.DrawToBitmap(bm2, l1.ClientRectangle)

                            Dim g3 As Graphics
                            Dim bm4 As Bitmap

                            ' DirectCast fails unless the canvas really is a Bitmap. That
                            ' exception ends the whole merge through the outer Catch.
                            bm4 = DirectCast(m_OrigImage, Bitmap)
                            g3 = Graphics.FromImage(bm4)
                            g3.DrawImage(bm2, ClientRect)

                            g3.Dispose()
                            m_OrigImage = bm4
                            l1.Dispose()
                            bm2.Dispose()
                            DesFont.Dispose()

                        Else
                            ' Border labels carry their border width, in pixels, in Tag.
                            Dim l1 As New Label
                            Dim l2 As Label
                            l2 = tmpCntrl
                            l1.Parent = PicBackImage
                            l1.Text = tmpCntrl.Text
                            l1.Font = tmpCntrl.Font
                            l1.Size = tmpCntrl.Size
                            l1.BackColor = tmpCntrl.BackColor
                            l1.Parent = PicEnterData
                            l1.ForeColor = tmpCntrl.ForeColor
                            l1.Tag = tmpCntrl.Tag
                            l1.TextAlign = l2.TextAlign
                            If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then ' if portarait
                                ClientRect = New Rectangle((tmpCntrl.Location.X - XStartPoint) * ratio, tmpCntrl.Location.Y * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                            Else
                                ClientRect = New Rectangle(tmpCntrl.Location.X * ratio, (tmpCntrl.Location.Y - YStartPoint) * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                            End If

                            Dim SingleScale As Single
                            SingleScale = CSng(ratio)
                            DesFont = New Font(l1.Font.Name, (l1.Font.Size * SingleScale), l1.Font.Style)
                            l1.Font = DesFont
                            l1.Left = ClientRect.Left
                            l1.Top = ClientRect.Top
                            PicBackImage.Controls.Add(l1)
                            l1.BringToFront()
                            l1.AutoSize = True

                            Dim bm2 As New Bitmap(ClientRect.Width, ClientRect.Height)
                            l1.DrawToBitmap(bm2, l1.ClientRectangle)

                            Dim g3 As Graphics
                            Dim bm4 As Bitmap
                            bm4 = DirectCast(m_OrigImage, Bitmap)
                            g3 = Graphics.FromImage(bm4)
                            ' The rendered label is drawn grown by the Tag width on every side.
                            ' With Tag 3, a ClientRect of (300, 300, 120, 40) becomes (297, 297,
                            ' 126, 46). A Tag that is not numeric makes CInt throw and stops the
                            ' merge.
                            g3.DrawImage(bm2, New Rectangle(ClientRect.Location.X - CInt(l1.Tag), ClientRect.Location.Y - CInt(l1.Tag), ClientRect.Width + 2 * CInt(l1.Tag), ClientRect.Height + 2 * CInt(l1.Tag)))
                            g3.Dispose()
                            m_OrigImage = bm4
                            l1.Dispose()
                            bm2.Dispose()
                            DesFont.Dispose()

                        End If
                    End If

                ElseIf tmpCntrl.GetType.Name = "PictureBox" Then
                    Dim pbPaste As PictureBox
                    pbPaste = tmpCntrl
                    ' A picture box without an image contributes nothing.
                    If pbPaste.Image Is Nothing Then

                    Else
                        Dim bm4 As Bitmap
                        bm4 = DirectCast(m_OrigImage, Bitmap)
                        Dim bm5 As Bitmap
                        bm5 = DirectCast(pbPaste.Image, Bitmap)

                        Dim g3 As Graphics
                        g3 = Graphics.FromImage(bm4)

                        Dim NewRect As RectangleF

                        If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then ' if portarait
                            ' Uses the same mapping as for labels. The picture is scaled to fill
                            ' the mapped rectangle, so it keeps the box's proportions rather than
                            ' its own.
                            NewRect = New RectangleF((pbPaste.Location.X - XStartPoint) * ratio, pbPaste.Location.Y * ratio, pbPaste.Width * ratio, pbPaste.Height * ratio)
                        Else
                            NewRect = New RectangleF(pbPaste.Location.X * ratio, (pbPaste.Location.Y - YStartPoint) * ratio, pbPaste.Width * ratio, pbPaste.Height * ratio)
                        End If

                        g3.DrawImage(bm5, NewRect)
                        g3.Dispose()
                        m_OrigImage = bm4

                    End If
                End If
            Next i1
            PicBackImage.Image = Nothing
            Dim myImageCodecInfo As ImageCodecInfo
            Dim myEncoder As System.Drawing.Imaging.Encoder
            Dim myEncoderParameters As EncoderParameters
            Dim myEncoderParameter As EncoderParameter

            ' The JPEG codec is requested, so the file is JPEG-encoded whatever its extension
            ' says; quality 100 is the highest setting.
            myImageCodecInfo = GetEncoderInfo("image/jpeg")

            myEncoder = System.Drawing.Imaging.Encoder.Quality

            myEncoderParameters = New EncoderParameters(1)
            ' The & suffix makes 100 a Long, selecting the Long overload of EncoderParameter.
            myEncoderParameter = New EncoderParameter(myEncoder, 100&)
            myEncoderParameters.Param(0) = myEncoderParameter
            m_OrigImage.Save(Application.StartupPath & "/CurrentFlyer/bg1.bmp", myImageCodecInfo, myEncoderParameters)
            ' Reached only when the save succeeds.
            lvLayouts.BackColor = Color.WhiteSmoke

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Builds a preview of the current layout for LAYOUTPATH. Items are drawn over a blank
    ''' placeholder page rather than the real background, and label text comes from Tag, rotated by
    ''' its stored angle. The page is combined with a black frame and another fixed image, saved as
    ''' Thumbnail.BMP, and that file is handed to GetThumbnail. There is no Try, so a missing file
    ''' or a bad value raises to the caller.
    ''' </summary>
    Private Sub MergeLayoutTemplate(ByVal LAYOUTPATH As String)
        Dim ratio, multi As Double
        Dim ImageX, ImageY, XStartPoint, YStartPoint, Controlcount As Long
        Dim bPortrait As Boolean

        ' Same scale and offset calculation as MergePicOnBgImage. The orientation also picks the
        ' portrait or landscape placeholder page that becomes the canvas.
        If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then 'Portrait
            ImageY = PicEnterData.Height - 2
            multi = PicEnterData.BackgroundImage.Height / PicEnterData.BackgroundImage.Width
            ImageX = ImageY / multi
            XStartPoint = (PicEnterData.Width - ImageX) / 2
            ratio = PicEnterData.BackgroundImage.Width / ImageX
            m_OrigImage = System.Drawing.Image.FromFile(Application.StartupPath & "/No Image(P).jpg")
        ElseIf PicEnterData.BackgroundImage.Height <= PicEnterData.BackgroundImage.Width Then      'Landscape
            ImageX = PicEnterData.Width - 2
            multi = PicEnterData.BackgroundImage.Width / PicEnterData.BackgroundImage.Height
            ImageY = ImageX / multi
            YStartPoint = (PicEnterData.Height - ImageY) / 2
            ratio = PicEnterData.BackgroundImage.Height / ImageY
            m_OrigImage = System.Drawing.Image.FromFile(Application.StartupPath & "/No Image(LS).jpg")
        End If


        Controlcount = PicEnterData.Controls.Count
        For i1 As Integer = 0 To Controlcount - 1
            Dim tmpCntrl As Control
            Dim index As Integer = Controlcount - i1
            tmpCntrl = PicEnterData.Controls(index - 1)
            ' Unlike the full merge, every label is drawn here, whatever its name.
            If tmpCntrl.GetType.Name = "Label" Then
                Dim lblAdd As Label
                lblAdd = tmpCntrl

                Dim ClientRect As New Rectangle
                If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then ' if portarait
                    ClientRect = New Rectangle((tmpCntrl.Location.X - XStartPoint) * ratio, tmpCntrl.Location.Y * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                Else
                    ClientRect = New Rectangle(tmpCntrl.Location.X * ratio, (tmpCntrl.Location.Y - YStartPoint) * ratio, tmpCntrl.Width * ratio, tmpCntrl.Height * ratio)
                End If
                ' A zero-width label would make the Bitmap constructor below throw, so it is
                ' widened to 5 pixels with blank text. This also changes the label on screen.
                If tmpCntrl.Width = 0 Then
                    tmpCntrl.Text = "  "
                    tmpCntrl.Width = 5
                End If

                ' Text is drawn into a scratch bitmap the size of the on-screen label, which is
                ' later stretched into ClientRect.
                Dim bm4 As New Bitmap(tmpCntrl.Width, tmpCntrl.Height)

                Dim g2 As Graphics
                g2 = Graphics.FromImage(bm4)

                Dim sf As New StringFormat(StringFormatFlags.NoClip)
                Dim ct As New Point
                ' The alignment picks the rotation pivot. Centred text pivots on the middle,
                ' left-aligned text on the top-left corner and right-aligned text on the
                ' bottom-right corner, and StringFormat anchors the string at that point. Any
                ' other alignment leaves the origin at 0,0.
                If lblAdd.TextAlign = ContentAlignment.MiddleCenter Or lblAdd.TextAlign = ContentAlignment.BottomCenter Or lblAdd.TextAlign = ContentAlignment.TopCenter Then
                    ct = New Point(tmpCntrl.Width / 2, tmpCntrl.Height / 2)
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    g2.TranslateTransform(ct.X, ct.Y)
                ElseIf lblAdd.TextAlign = ContentAlignment.MiddleLeft Or lblAdd.TextAlign = ContentAlignment.TopLeft Or lblAdd.TextAlign = ContentAlignment.BottomLeft Then
                    ct = New Point(0, 0)
                    sf.Alignment = StringAlignment.Near
                    sf.LineAlignment = StringAlignment.Near
                    g2.TranslateTransform(ct.X, ct.Y)
                ElseIf lblAdd.TextAlign = ContentAlignment.MiddleRight Or lblAdd.TextAlign = ContentAlignment.TopRight Or lblAdd.TextAlign = ContentAlignment.BottomRight Then
                    ct = New Point(tmpCntrl.Width, tmpCntrl.Height)
                    sf.Alignment = StringAlignment.Far
                    sf.LineAlignment = StringAlignment.Far
                    g2.TranslateTransform(ct.X, ct.Y)
                End If

                ' AccessibleDescription holds the rotation in degrees as text, written by
                ' SlideAngle_ValueChanged.
                If Not tmpCntrl.AccessibleDescription = 0 Then
                    g2.RotateTransform(CSng(tmpCntrl.AccessibleDescription))
                End If

                Dim ColorTxt As New SolidBrush(Color.FromArgb(255, tmpCntrl.ForeColor))
                Dim ColorBg As SolidBrush
                ' An unnamed colour has a hex Name that begins with ff when fully opaque, and it
                ' is rebuilt as opaque. A named colour is rebuilt from its name, so Transparent
                ' stays Transparent.
                If tmpCntrl.BackColor.Name.StartsWith("ff") Then
                    ColorBg = New SolidBrush(Color.FromArgb(255, tmpCntrl.BackColor))
                Else
                    ColorBg = New SolidBrush(Color.FromName(tmpCntrl.BackColor.Name))
                End If

                ' The label's own size: stretching into ClientRect below does the scaling.
                Dim font1 As New Font(tmpCntrl.Font.FontFamily, tmpCntrl.Font.Size, tmpCntrl.Font.Style)
                ' The text drawn is the label's Tag, not its Text.
                g2.DrawString(CType(tmpCntrl.Tag, String), font1, ColorTxt, 0, 0, sf)


                Dim g3 As Graphics
                Dim bm4Orig As Bitmap
                bm4Orig = DirectCast(m_OrigImage, Bitmap)


                g3 = Graphics.FromImage(bm4Orig)

                ' A transparent back colour leaves the page visible behind the text.
                If Not ColorBg.Color = Color.Transparent Then
                    g3.FillRectangle(ColorBg, ClientRect)
                End If
                g3.DrawImage(bm4, ClientRect)

                g3.Dispose()
                g2.Dispose()
                bm4.Dispose()
                font1.Dispose()
                ColorTxt.Dispose()
                ColorBg.Dispose()
                sf.Dispose()

                m_OrigImage = bm4Orig


            ElseIf tmpCntrl.GetType.Name = "PictureBox" Then
                    Dim pbPaste As PictureBox
                    pbPaste = tmpCntrl
                    ' A picture box without an image is skipped; otherwise its image is mapped and
                    ' stretched exactly as in MergePicOnBgImage.
                    If pbPaste.Image Is Nothing Then

                    Else
                        Dim bm4 As Bitmap
                        Dim bm5 As Bitmap
                        bm4 = DirectCast(m_OrigImage, Bitmap)

                        bm5 = DirectCast(pbPaste.Image, Bitmap)

                        Dim g3 As Graphics
                        g3 = Graphics.FromImage(bm4)


                        Dim NewRect As RectangleF

                    If PicEnterData.BackgroundImage.Height > PicEnterData.BackgroundImage.Width Then ' if portarait
                        NewRect = New RectangleF((pbPaste.Location.X - XStartPoint) * ratio, pbPaste.Location.Y * ratio, pbPaste.Width * ratio, pbPaste.Height * ratio)
                    Else
                        NewRect = New RectangleF(pbPaste.Location.X * ratio, (pbPaste.Location.Y - YStartPoint) * ratio, pbPaste.Width * ratio, pbPaste.Height * ratio)
                    End If

                    g3.DrawImage(bm5, NewRect)
                    g3.Dispose()

                    m_OrigImage = bm4


                End If
            End If

        Next i1

        ' Orientation is read from the canvas, which is the placeholder page. A square page counts
        ' as portrait and sets bPortrait to True.
        If m_OrigImage.Width > m_OrigImage.Height Then
            m_OrigImage = MergeImages(Image.FromFile(Application.StartupPath & "/Black(L).gif"), m_OrigImage)
            bPortrait = False
        Else
            bPortrait = True
            m_OrigImage = MergeImages(Image.FromFile(Application.StartupPath & "/Black(P).gif"), m_OrigImage)
        End If
        m_OrigImage = MergeImages(m_OrigImage, Image.FromFile(Application.StartupPath & "/NoImage.jpg"))
        ' The composed page is written as BMP. GetThumbnail then receives a fresh Image loaded
        ' from that file, together with 20, the layout path and the orientation flag.
        m_OrigImage.Save(Application.StartupPath & "/CurrentFlyer/Thumbnail.BMP", ImageFormat.Bmp)


        GetThumbnail(Image.FromFile(Application.StartupPath & "/CurrentFlyer/Thumbnail.BMP"), 20, LAYOUTPATH, bPortrait)
    End Sub
    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpload.Click
        ' Show opens the upload window without blocking this form.
        frmFTP.Show()
    End Sub
    ''' <summary>
    ''' Draws ImageBack and then ImageFore, unscaled, at the top-left corner onto a new bitmap of
    ''' ImageFore's size and returns it; neither argument is changed. On failure it shows the
    ''' message and returns Nothing.
    ''' </summary>
    Private Function MergeTemplateImages(ByVal ImageBack As Image, ByVal ImageFore As Image) As Image
        Try
            Dim g2 As Graphics = Nothing

            Dim bmpBack, bmpFore, bmpOutput As Image

            bmpBack = ImageBack
            bmpFore = ImageFore
            bmpOutput = New Bitmap(bmpFore.Width, bmpFore.Height)
            g2 = Graphics.FromImage(bmpOutput)
            g2.DrawImageUnscaled(bmpBack, 0, 0)
            g2.DrawImageUnscaled(bmpFore, 0, 0)
            g2.Save()
            g2.Dispose()
            Return bmpOutput

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Letterboxes imgPhoto into a white Width x Height bitmap, keeping its aspect ratio and
    ''' centring it on the axis with spare room. Example: 800x600 into 200x200 gives ratios of 0.25
    ''' and 0.333. The smaller one, 0.25, is used, so the photo is drawn at 200x150 at (0, 25).
    ''' </summary>
    Private Function FixedSize(ByVal imgPhoto As Image, ByVal Width As Integer, ByVal Height As Integer) As Image


        Dim sourceWidth As Integer = imgPhoto.Width
        Dim sourceHeight As Integer = imgPhoto.Height

        Dim sourceX As Integer = 0
        Dim sourceY As Integer = 0
        Dim destX As Integer = 0
        Dim destY As Integer = 0

        Dim nPercent As Single = 0
        Dim nPercentW As Single = 0
        Dim nPercentH As Single = 0

        nPercentW = CSng(Width / sourceWidth)
        nPercentH = CSng(Height / sourceHeight)
        ' The smaller ratio makes the whole image fit. The offset is set only on the axis that has
        ' leftover space.
        If nPercentH < nPercentW Then
            nPercent = nPercentH
            destX = System.Convert.ToInt16((Width - (sourceWidth * nPercent)) / 2)
        Else
            nPercent = nPercentW
            destY = System.Convert.ToInt16((Height - (sourceHeight * nPercent)) / 2)
        End If

        Dim destWidth As Integer = CInt(sourceWidth * nPercent)
        Dim destHeight As Integer = CInt(sourceHeight * nPercent)

        ' 24-bit output has no alpha, so transparent areas of the source end up white.
        Dim bmPhoto As New Bitmap(Width, Height, PixelFormat.Format24bppRgb)
        ' Copying the resolution keeps the source's DPI metadata on the result.
        bmPhoto.SetResolution(imgPhoto.HorizontalResolution, imgPhoto.VerticalResolution)

        Dim grPhoto As Graphics = Graphics.FromImage(bmPhoto)
        grPhoto.Clear(Color.White)
        grPhoto.DrawImage(imgPhoto, New Rectangle(destX, destY, destWidth, destHeight), New Rectangle(sourceX, sourceY, sourceWidth, sourceHeight), GraphicsUnit.Pixel)

        grPhoto.Dispose()
        Return bmPhoto
    End Function
    Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEmail.Click
        SendEmail()
    End Sub
    ''' <summary>
    ''' Sends the finished flyer through the MAPI controls with Flyer.jpg from the CurrentFlyer
    ''' folder attached. SignOn is outside the Try, so a failed sign-on raises to the click handler.
    ''' Once signed on, SignOff always runs in Finally.
    ''' </summary>
    Private Sub SendEmail()
        MAPISession1.SignOn()

        MAPIMessages1.SessionID = MAPISession1.SessionID

        MAPIMessages1.Compose()
        ' The recipient is fixed. If ResolveName below fails, the error is shown and Send is never
        ' reached.
        MAPIMessages1.RecipAddress = "someone@somewhere.com"
        MAPIMessages1.MsgSubject = "Flyer"
        MAPIMessages1.MsgNoteText = "Please See the attached Flyer.Jpg" & vbCrLf & "Designed by PRIVIVEX Flyer Creator."
        'Reset the attachment index and position
        MAPIMessages1.AttachmentIndex = 0
        MAPIMessages1.AttachmentPosition = 0

        ' The attachment path is fixed, so the flyer must already have been written there before
        ' this runs.
        MAPIMessages1.AttachmentPathName = Application.StartupPath & "/CurrentFlyer/Flyer.jpg"

        Try
            MAPIMessages1.ResolveName()
            ' Passing True asks MAPI to show its message dialog, so the user can review the mail
            ' before it goes.
            MAPIMessages1.Send(True)
        Catch Ex As Exception
            MsgBox(Ex.Message)
        Finally
            MAPISession1.SignOff()
        End Try
    End Sub
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        ' Prints whatever report the viewer currently holds.
        CrystalReportViewer1.PrintReport()
    End Sub
    Private Sub SlideAngle_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles SlideAngle.MouseHover
        ToolTipText(SlideAngle, "Scroll the slider to left and right to rotate selected text or picture")
    End Sub

    ''' <summary>
    ''' Applies the slider value as the rotation of the selected control. The angle is saved as text
    ''' in AccessibleDescription, where MergeLayoutTemplate and SetImagesAngle read it back.
    ''' Pictures are rotated at once, while labels are only repainted.
    ''' </summary>
    Private Sub SlideAngle_ValueChanged(ByVal sender As Object, _
                                        ByVal e As EventArgs) Handles SlideAngle.ValueChanged

        Dim ControlToFind As Control() = Nothing
        Dim strControlName As String
        Dim pbPaste As PictureBox
        If bImageRotate = True Then
            If lCurrentIndex > 0 Then
                ' Collection indexing is 1-based, which matches the rule that 0 means no
                ' selection.
                strControlName = strControlNames(lCurrentIndex)
                ' Nested controls are searched too. If the name is no longer present,
                ' ControlToFind(0) throws, so the name list must stay in step with the controls.
                ControlToFind = PicEnterData.Controls.Find(strControlName, True)
                If ControlToFind(0).GetType.Name = "PictureBox" Then
                    pbPaste = ControlToFind(0)
                    pbPaste.AccessibleDescription = CStr(SlideAngle.Value)
                    RotateImage(pbPaste, SlideAngle.Value)
                ElseIf ControlToFind(0).GetType.Name = "Label" Then
                    ControlToFind(0).AccessibleDescription = CStr(SlideAngle.Value)
                    ControlToFind(0).Refresh()
                End If
            End If
        End If
    End Sub



    Private Sub lvLayouts_Click(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles lvLayouts.Click
        ' Runs only when an item is actually selected. Picking a layout then wipes the canvas and
        ' all selection state, so names and counters start over for the new layout.
        If lvLayouts.SelectedItems.Count > 0 Then
            PicEnterData.Controls.Clear()
            CmbProperties.Items.Clear()
            strControlNames.Clear()

            lblCount = 0
            picCount = 0
            lCurrentIndex = 0
        End If

    End Sub

    Private Sub PicEnterData_Click(ByVal sender As Object, _
                                   ByVal e As EventArgs) Handles PicEnterData.Click
        ' Each click nudges the slider by one step, up to its Maximum. This raises ValueChanged
        ' and rotates the selected item further.
        If SlideAngle.Value < SlideAngle.Maximum Then SlideAngle.Value += 1
    End Sub

    ''' <summary>
    ''' Re-applies each picture box's stored angle. Only positive angles are applied; picture boxes
    ''' with zero or negative angles are left as they are.
    ''' </summary>
    Private Sub SetImagesAngle()
        Dim ctrl As Control
        Dim pbPaste As PictureBox
        For Each ctrl In PicEnterData.Controls
            If ctrl.GetType.Name = "PictureBox" Then
                pbPaste = ctrl
                ' pSelectedImage is pointed at each box's current image just before that box is
                ' rotated.
                pSelectedImage = pbPaste.Image
                If CLng(ctrl.AccessibleDescription) > 0 Then
                    RotateImage(pbPaste, CLng(ctrl.AccessibleDescription))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adding a picture box that already carries a positive angle re-rotates every picture box, not
    ''' only the new one.
    ''' </summary>
    Private Sub PicEnterData_ControlAdded(ByVal sender As Object, _
                                          ByVal e As ControlEventArgs) Handles PicEnterData.ControlAdded
        Dim pbPaste As PictureBox
        If e.Control.GetType.Name = "PictureBox" Then
            pbPaste = e.Control
            pSelectedImage = pbPaste.Image
            If e.Control.AccessibleDescription > 0 Then
                SetImagesAngle()
            End If
        End If
    End Sub

End Class
