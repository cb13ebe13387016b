''' <summary>
''' Gives the element selected on frmMain (frmMain.ShadSelectedControl) a coloured, offset shadow,
''' and shows either the picture panel or the text panel depending on frmMain.CmbProperties. For a
''' picture, it paints a solid bitmap the size of the element, saves it as a .bmp under the startup
''' folder, and asks frmMain.CreateTextControl to place it offset behind the element. For text, it
''' builds a shadow label with the same text, font and alignment and hands it to the same method.
''' Both paths first look for an earlier shade named after the element plus "_Shade" or "_TextShade"
''' and remove it, so running again replaces the shade rather than stacking another. The borderless
''' form is moved by dragging its body.
''' </summary>
Public Class frmShaddingEffects
#Region "For Draging the Forn From Any Point on the Form Apart from Control Area"
    Private Const MERGEPAINT As Integer = &HBB0226
    Private Const SRCAND As Integer = &H8800C6
    Private Const SRCCOPY As Integer = &HCC0020

    Private Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    ''' <summary>
    ''' Sent with HTCAPTION from the mouse-move handler so Windows treats a drag on the form's body
    ''' as a drag of its caption.
    ''' </summary>
    Const WM_NCLBUTTONDOWN As Short = &HA1S
    Const HTCAPTION As Short = 2S
    Private Declare Function SendMessage Lib "User32" Alias "SendMessageA" _
          (ByVal hWnd As Integer, ByVal wMsg As Integer, _
          ByVal wParam As Integer, ByRef lParam As Long) As Integer
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
                        (ByVal hWnd As IntPtr, _
                         ByVal lpOperation As String, _
                         ByVal lpFile As String, _
                         ByVal lpParameters As String, _
                         ByVal lpDirectory As String, _
                         ByVal nShowCmd As Integer) As IntPtr
    Private Declare Sub ReleaseCapture Lib "User32" Alias "ReleaseCapture" ()
#End Region

    Private Sub btnImgCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgCancel.Click
        Me.Close()
    End Sub

    Private Sub btnTextCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextCancel.Click
        Me.Close()
    End Sub

    Private Sub frmShaddingEffects_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The distance combos are DropDownList lists holding "1" to "100", so the integer 4
        ' becomes the text "4" and selects that item as the default offset.
        CmbImgShadDistance.Text = 4
        cmbTextShadDistance.Text = 4

        ''' Setting Label Text and Visibility of Shadding Group Box because there are two group box one is for 
        ''' Text Shadding and other is for Image shading 
        If frmMain.CmbProperties.Text.Contains("Picture") Then
            lblShaddingText.Text = "Image Shading Effects"
            GrpImageShaddingEffect.Visible = True
            GrpTextShadding.Visible = False
        Else
            lblShaddingText.Text = "Text Shading Effects"
            GrpImageShaddingEffect.Visible = False
            GrpTextShadding.Visible = True
        End If
    End Sub

    Private Sub btnCloseWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseWindow.Click
        Me.Close()
    End Sub

    Private Sub btnImgOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgOk.Click
        ' If a shade itself was picked, its owner is found by stripping "_Shade" from the name
        ' (e.g. "pic1_Shade" becomes "pic1") and becomes the selection. The owner must still
        ' exist, since element 0 of the result is read.
        If frmMain.ShadSelectedControl.Name.EndsWith("_Shade") Then
            Dim arrSelControl() As Control
            arrSelControl = frmMain.Controls.Find(frmMain.ShadSelectedControl.Name.Replace("_Shade", ""), True)
            frmMain.ShadSelectedControl = arrSelControl(0)
        End If
        Dim arrPicture() As Control
        ' Looks on PicEnterData for an existing shade of this owner, searching nested controls
        ' too.
        arrPicture = frmMain.PicEnterData.Controls.Find(frmMain.ShadSelectedControl.Name & "_Shade", True)
        Dim picShadPicture As New PictureBox
        Dim nTabIndex As Integer

        ''' If shadding for control is already created then Dispose the shade control
        ''' and from the Control Arry of the Picture Pnl "PicEnterData" remove that shade control. 
        '''Different Name is created by adding _Shade same control Name.when we are moving any Shaded Control
        ''' first control is moved.
        If arrPicture.Length > 0 Then
            Dim ImgShade As PictureBox
            ImgShade = arrPicture(0)
            ImgShade.Dispose()
            ImgShade.Image = Nothing
            picShadPicture = arrPicture(0)
            arrPicture(0).Dispose()
            frmMain.PicEnterData.Controls.Remove(arrPicture(0))
            ' The counter rises on both branches, so each run writes a fresh file name instead of
            ' reusing the one the old shade loaded.
            frmMain.imgShadCount += 1
        Else
            frmMain.imgShadCount += 1
        End If
        ' A bitmap the owner's size, filled solid with the chosen colour at full alpha; e.g. a
        ' 120×80 picture gives a 120×80 block.
        Dim imgShad As New Bitmap(frmMain.ShadSelectedControl.Width, frmMain.ShadSelectedControl.Height)
        Dim grShadPaint As Graphics = Graphics.FromImage(imgShad)
        Dim brShadBrush As New SolidBrush(Color.FromArgb(255, btnImgShadeColor.BackColor))
        grShadPaint.FillRectangle(brShadBrush, 0, 0, imgShad.Width, imgShad.Height)
        grShadPaint.Save()
        grShadPaint.Dispose()
        brShadBrush.Dispose()
        Try
            ' The target path is <startup>/Pictures/ShadesAndBorders/<owner>_Shade<count>.bmp,
            ' e.g. pic1_Shade3.bmp, and an existing file of that name is deleted first. A failure
            ' is shown in a message box and no shade is made; the dialog stays open.
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "/Pictures/ShadesAndBorders/" & frmMain.ShadSelectedControl.Name & "_Shade" & frmMain.imgShadCount & ".bmp") = True Then
                My.Computer.FileSystem.DeleteFile(Application.StartupPath & "/Pictures/ShadesAndBorders/" & frmMain.ShadSelectedControl.Name & "_Shade" & frmMain.imgShadCount & ".bmp")
            End If
            imgShad.Save(Application.StartupPath & "/Pictures/ShadesAndBorders/" & frmMain.ShadSelectedControl.Name & "_Shade" & frmMain.imgShadCount & ".bmp")
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        Finally
            imgShad.Dispose()
        End Try

        ' The shade starts at the owner's location and moves by the distance on both axes. E.g. an
        ' owner at (100,50) with distance 4 goes to (104,54) for right-bottom and (96,46) for
        ' left-top. VB's implicit conversion turns the combo text into a number.
        With picShadPicture
            .Location = frmMain.ShadSelectedControl.Location
            .Name = frmMain.ShadSelectedControl.Name & "_Shade"
            .ImageLocation = Application.StartupPath & "/Pictures/ShadesAndBorders/" & frmMain.ShadSelectedControl.Name & "_Shade" & frmMain.imgShadCount & ".bmp"
            .BorderStyle = BorderStyle.FixedSingle
            If rdoImgLeftTop.Checked = True Then
                .Left = .Left - CmbImgShadDistance.Text
                .Top = .Top - CmbImgShadDistance.Text
            ElseIf rdoImgLeftBottom.Checked = True Then
                .Left = .Left - CmbImgShadDistance.Text
                .Top = .Top + CmbImgShadDistance.Text
            ElseIf rdoImgRightTop.Checked = True Then
                .Left = .Left + CmbImgShadDistance.Text
                .Top = .Top - CmbImgShadDistance.Text
            ElseIf rdoImgRightBottom.Checked = True Then
                .Left = .Left + CmbImgShadDistance.Text
                .Top = .Top + CmbImgShadDistance.Text
            End If
        End With

        ' Passes the shade's name and offset position, the owner's size, size-12 Arial, a
        ' transparent background, the bitmap path and the owner's AccessibleDescription.
        frmMain.CreateTextControl(picShadPicture.Name, picShadPicture.Name, picShadPicture.Location.X, _
                                  picShadPicture.Location.Y, frmMain.ShadSelectedControl.Width, frmMain.ShadSelectedControl.Height, 12, _
                                  "Arial", 0, "", "Transparent", picShadPicture.ImageLocation, frmMain.ShadSelectedControl.AccessibleDescription, _
                                  "1", False, picShadPicture.Name, 0, "", True)

        ' Raising the owner keeps it drawn over its shade.
        frmMain.ShadSelectedControl.BringToFront()
        ' The shade takes the owner's old tab index, which means CreateTextControl must have added
        ' it to PicEnterData under this name. The owner then gets the next frmMain.lSequenceNo,
        ' and the counter is advanced.
        nTabIndex = frmMain.ShadSelectedControl.TabIndex
        frmMain.ShadSelectedControl.TabIndex = 0
        Dim arrShadControl() As Control
        arrShadControl = frmMain.PicEnterData.Controls.Find(picShadPicture.Name, True)
        arrShadControl(0).TabIndex = nTabIndex

        frmMain.ShadSelectedControl.TabIndex = frmMain.lSequenceNo
        frmMain.lSequenceNo = frmMain.lSequenceNo + 1
        picShadPicture.Image = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen colour goes to the button only on OK, so Cancel keeps the earlier one. The
    ''' button's BackColor is where the OK handler reads the colour.
    ''' </summary>
    Private Sub btnImgShadeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgShadeColor.Click
        Dim clrShadeColor As New ColorDialog
        If clrShadeColor.ShowDialog() = DialogResult.OK Then btnImgShadeColor.BackColor = clrShadeColor.Color
    End Sub

    ''' <summary>
    ''' Any exception from ShadeText, such as a selected control that isn't a Label, is shown in a
    ''' message box, and the dialog still closes.
    ''' </summary>
    Private Sub btnTextOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextOK.Click
        Try
            ShadeText()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Close()
        End Try
    End Sub

    Private Sub btnTextShadeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextShadeColor.Click
        Dim clrShadeColor As New ColorDialog
        If clrShadeColor.ShowDialog() = DialogResult.OK Then btnTextShadeColor.BackColor = clrShadeColor.Color
    End Sub
    ''' <summary>
    ''' Builds a label describing the shadow, copying the owner's text, font, size and text
    ''' alignment, and passes it to frmMain.CreateTextControl under the name
    ''' &lt;owner&gt;_TextShade.
    ''' </summary>
    Private Sub ShadeText()
        ' AccessibleDescription holds a number here, and any nonzero value stops with a message
        ' before anything is removed or created.
        If frmMain.ShadSelectedControl.AccessibleDescription <> 0 Then
            MsgBox("Shading does not apply on Rotated Text", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim lblTextShade As New Label
        Dim shadLabel As Label
        Dim arrPicture() As Control
        ' A previous text shade of this owner is disposed and removed, so running again replaces
        ' it.
        arrPicture = frmMain.PicEnterData.Controls.Find(frmMain.ShadSelectedControl.Name & "_TextShade", True)
        If arrPicture.Length > 0 Then
            arrPicture(0).Dispose()
            frmMain.PicEnterData.Controls.Remove(arrPicture(0))
        End If
        ' Assigning to a Label requires the selection to be a Label. Any other control throws
        ' here, and btnTextOK_Click reports the error.
        shadLabel = frmMain.ShadSelectedControl
        Dim shadowColor As String
        lblTextShade.Name = frmMain.ShadSelectedControl.Name & "_TextShade"
        lblTextShade.Text = frmMain.ShadSelectedControl.Text
        lblTextShade.Font = frmMain.ShadSelectedControl.Font
        lblTextShade.Size = frmMain.ShadSelectedControl.Size
        lblTextShade.Location = frmMain.ShadSelectedControl.Location
        lblTextShade.TextAlign = shadLabel.TextAlign
        ' Uses the same offset rule as the picture path: with distance 4, left-bottom moves
        ' (100,50) to (96,54).
        If rdoTextShadLeftTop.Checked = True Then
            lblTextShade.Left = lblTextShade.Left - cmbTextShadDistance.Text
            lblTextShade.Top = lblTextShade.Top - cmbTextShadDistance.Text
        ElseIf rdoTextShadLeftBottom.Checked = True Then
            lblTextShade.Left = lblTextShade.Left - cmbTextShadDistance.Text
            lblTextShade.Top = lblTextShade.Top + cmbTextShadDistance.Text
        ElseIf rdoTextShadRightTop.Checked = True Then
            lblTextShade.Left = lblTextShade.Left + cmbTextShadDistance.Text
            lblTextShade.Top = lblTextShade.Top - cmbTextShadDistance.Text
        ElseIf rdoTextShadRightBottom.Checked = True Then
            lblTextShade.Left = lblTextShade.Left + cmbTextShadDistance.Text
            lblTextShade.Top = lblTextShade.Top + cmbTextShadDistance.Text

        End If
        ' Color.Name is the colour's name for known colours (e.g. the default "Silver") and an
        ' ARGB hex string otherwise. An opaque custom colour such as "ff804020" is therefore sent
        ' as "128,64,32", and anything else is sent by its name.
        If btnTextShadeColor.BackColor.Name.StartsWith("ff") Then
            shadowColor = CStr(btnTextShadeColor.BackColor.R) & "," & CStr(btnTextShadeColor.BackColor.G) & "," & CStr(btnTextShadeColor.BackColor.B)
        Else
            shadowColor = btnTextShadeColor.BackColor.Name
        End If

        ' Font style is passed as its numeric value and alignment as its text. The owner is raised
        ' afterwards so it sits above the new shade.
        Call frmMain.CreateTextControl(lblTextShade.Name, lblTextShade.Text, lblTextShade.Location.X, lblTextShade.Location.Y, frmMain.ShadSelectedControl.Width, frmMain.ShadSelectedControl.Height, _
                                       lblTextShade.Font.Size, lblTextShade.Font.Name, lblTextShade.Font.Style, shadowColor, "Transparent", "", frmMain.ShadSelectedControl.AccessibleDescription, _
                                       "1", False, lblTextShade.Name, 0, CStr(lblTextShade.TextAlign), True)
        frmMain.ShadSelectedControl.BringToFront()
    End Sub

    ''' <summary>
    ''' Both help buttons open the same help file at the keyword "Enter Data".
    ''' </summary>
    Private Sub btnTextHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextHelp.Click
        Help.ShowHelp(Me, Application.StartupPath & "\help\PRIVIVEXHelp.chm", HelpNavigator.KeywordIndex, "Enter Data")
    End Sub

    Private Sub btnImgHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgHelp.Click
        Help.ShowHelp(Me, Application.StartupPath & "\help\PRIVIVEXHelp.chm", HelpNavigator.KeywordIndex, "Enter Data")
    End Sub

    ''' <summary>
    ''' Button is 1 only for the left button, since MouseButtons.Left is &amp;H100000. Releasing
    ''' mouse capture and sending WM_NCLBUTTONDOWN with HTCAPTION lets Windows drag the borderless
    ''' form as if by its caption.
    ''' </summary>
    Private Sub frmShaddingEffects_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim Button As Short = e.Button \ MouseButtons.Left
        If Button = 1 Then
            Call ReleaseCapture()
            SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub
End Class
