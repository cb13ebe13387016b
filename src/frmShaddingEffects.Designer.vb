<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShaddingEffects
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShaddingEffects))
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.GrpTextShadding = New System.Windows.Forms.GroupBox
        Me.btnTextShadeColor = New System.Windows.Forms.Button
        Me.btnTextHelp = New System.Windows.Forms.Button
        Me.btnTextCancel = New System.Windows.Forms.Button
        Me.btnTextOK = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdoTextShadRightBottom = New System.Windows.Forms.RadioButton
        Me.rdoTextShadRightTop = New System.Windows.Forms.RadioButton
        Me.rdoTextShadLeftBottom = New System.Windows.Forms.RadioButton
        Me.rdoTextShadLeftTop = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbTextShadDistance = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GrpImageShaddingEffect = New System.Windows.Forms.GroupBox
        Me.btnImgShadeColor = New System.Windows.Forms.Button
        Me.btnImgHelp = New System.Windows.Forms.Button
        Me.btnImgCancel = New System.Windows.Forms.Button
        Me.btnImgOk = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoImgRightBottom = New System.Windows.Forms.RadioButton
        Me.rdoImgRightTop = New System.Windows.Forms.RadioButton
        Me.rdoImgLeftBottom = New System.Windows.Forms.RadioButton
        Me.rdoImgLeftTop = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbImgShadDistance = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblShaddingText = New System.Windows.Forms.Label
        Me.btnCloseWindow = New System.Windows.Forms.Button
        Me.GrpTextShadding.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GrpImageShaddingEffect.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpTextShadding
        '
        Me.GrpTextShadding.Controls.Add(Me.btnTextShadeColor)
        Me.GrpTextShadding.Controls.Add(Me.btnTextHelp)
        Me.GrpTextShadding.Controls.Add(Me.btnTextCancel)
        Me.GrpTextShadding.Controls.Add(Me.btnTextOK)
        Me.GrpTextShadding.Controls.Add(Me.GroupBox3)
        Me.GrpTextShadding.Controls.Add(Me.Label3)
        Me.GrpTextShadding.Controls.Add(Me.cmbTextShadDistance)
        Me.GrpTextShadding.Controls.Add(Me.Label4)
        Me.GrpTextShadding.Location = New System.Drawing.Point(12, 49)
        Me.GrpTextShadding.Name = "GrpTextShadding"
        Me.GrpTextShadding.Size = New System.Drawing.Size(304, 211)
        Me.GrpTextShadding.TabIndex = 1
        Me.GrpTextShadding.TabStop = False
        '
        'btnTextShadeColor
        '
        Me.btnTextShadeColor.BackColor = System.Drawing.Color.Silver
        Me.btnTextShadeColor.Location = New System.Drawing.Point(128, 27)
        Me.btnTextShadeColor.Name = "btnTextShadeColor"
        Me.btnTextShadeColor.Size = New System.Drawing.Size(67, 23)
        Me.btnTextShadeColor.TabIndex = 24
        Me.btnTextShadeColor.Text = "........."
        Me.btnTextShadeColor.UseVisualStyleBackColor = False
        '
        'btnTextHelp
        '
        Me.btnTextHelp.BackgroundImage = CType(resources.GetObject("btnTextHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnTextHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTextHelp.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTextHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTextHelp.Location = New System.Drawing.Point(173, 169)
        Me.btnTextHelp.Name = "btnTextHelp"
        Me.btnTextHelp.Size = New System.Drawing.Size(48, 34)
        Me.btnTextHelp.TabIndex = 22
        Me.btnTextHelp.UseVisualStyleBackColor = True
        '
        'btnTextCancel
        '
        Me.btnTextCancel.Location = New System.Drawing.Point(227, 169)
        Me.btnTextCancel.Name = "btnTextCancel"
        Me.btnTextCancel.Size = New System.Drawing.Size(65, 34)
        Me.btnTextCancel.TabIndex = 21
        Me.btnTextCancel.Text = "&Cancel"
        Me.btnTextCancel.UseVisualStyleBackColor = True
        '
        'btnTextOK
        '
        Me.btnTextOK.Location = New System.Drawing.Point(102, 169)
        Me.btnTextOK.Name = "btnTextOK"
        Me.btnTextOK.Size = New System.Drawing.Size(65, 34)
        Me.btnTextOK.TabIndex = 20
        Me.btnTextOK.Text = "&OK"
        Me.btnTextOK.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoTextShadRightBottom)
        Me.GroupBox3.Controls.Add(Me.rdoTextShadRightTop)
        Me.GroupBox3.Controls.Add(Me.rdoTextShadLeftBottom)
        Me.GroupBox3.Controls.Add(Me.rdoTextShadLeftTop)
        Me.GroupBox3.Location = New System.Drawing.Point(32, 96)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(260, 67)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Direction"
        '
        'rdoTextShadRightBottom
        '
        Me.rdoTextShadRightBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTextShadRightBottom.BackgroundImage = CType(resources.GetObject("rdoTextShadRightBottom.BackgroundImage"), System.Drawing.Image)
        Me.rdoTextShadRightBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoTextShadRightBottom.Checked = True
        Me.rdoTextShadRightBottom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoTextShadRightBottom.Location = New System.Drawing.Point(16, 19)
        Me.rdoTextShadRightBottom.Name = "rdoTextShadRightBottom"
        Me.rdoTextShadRightBottom.Size = New System.Drawing.Size(36, 36)
        Me.rdoTextShadRightBottom.TabIndex = 3
        Me.rdoTextShadRightBottom.TabStop = True
        Me.rdoTextShadRightBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoTextShadRightBottom.UseVisualStyleBackColor = True
        '
        'rdoTextShadRightTop
        '
        Me.rdoTextShadRightTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTextShadRightTop.BackgroundImage = CType(resources.GetObject("rdoTextShadRightTop.BackgroundImage"), System.Drawing.Image)
        Me.rdoTextShadRightTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoTextShadRightTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoTextShadRightTop.Location = New System.Drawing.Point(206, 19)
        Me.rdoTextShadRightTop.Name = "rdoTextShadRightTop"
        Me.rdoTextShadRightTop.Size = New System.Drawing.Size(36, 36)
        Me.rdoTextShadRightTop.TabIndex = 2
        Me.rdoTextShadRightTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoTextShadRightTop.UseVisualStyleBackColor = True
        '
        'rdoTextShadLeftBottom
        '
        Me.rdoTextShadLeftBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTextShadLeftBottom.BackgroundImage = CType(resources.GetObject("rdoTextShadLeftBottom.BackgroundImage"), System.Drawing.Image)
        Me.rdoTextShadLeftBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoTextShadLeftBottom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoTextShadLeftBottom.Location = New System.Drawing.Point(80, 19)
        Me.rdoTextShadLeftBottom.Name = "rdoTextShadLeftBottom"
        Me.rdoTextShadLeftBottom.Size = New System.Drawing.Size(36, 36)
        Me.rdoTextShadLeftBottom.TabIndex = 1
        Me.rdoTextShadLeftBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoTextShadLeftBottom.UseVisualStyleBackColor = True
        '
        'rdoTextShadLeftTop
        '
        Me.rdoTextShadLeftTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoTextShadLeftTop.BackgroundImage = CType(resources.GetObject("rdoTextShadLeftTop.BackgroundImage"), System.Drawing.Image)
        Me.rdoTextShadLeftTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoTextShadLeftTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoTextShadLeftTop.Location = New System.Drawing.Point(141, 19)
        Me.rdoTextShadLeftTop.Name = "rdoTextShadLeftTop"
        Me.rdoTextShadLeftTop.Size = New System.Drawing.Size(36, 36)
        Me.rdoTextShadLeftTop.TabIndex = 0
        Me.rdoTextShadLeftTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoTextShadLeftTop.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Shade Distance"
        '
        'cmbTextShadDistance
        '
        Me.cmbTextShadDistance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTextShadDistance.FormattingEnabled = True
        Me.cmbTextShadDistance.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", "100"})
        Me.cmbTextShadDistance.Location = New System.Drawing.Point(128, 55)
        Me.cmbTextShadDistance.Name = "cmbTextShadDistance"
        Me.cmbTextShadDistance.Size = New System.Drawing.Size(67, 21)
        Me.cmbTextShadDistance.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(47, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Shade Color"
        '
        'GrpImageShaddingEffect
        '
        Me.GrpImageShaddingEffect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GrpImageShaddingEffect.Controls.Add(Me.btnImgShadeColor)
        Me.GrpImageShaddingEffect.Controls.Add(Me.btnImgHelp)
        Me.GrpImageShaddingEffect.Controls.Add(Me.btnImgCancel)
        Me.GrpImageShaddingEffect.Controls.Add(Me.btnImgOk)
        Me.GrpImageShaddingEffect.Controls.Add(Me.GroupBox2)
        Me.GrpImageShaddingEffect.Controls.Add(Me.Label1)
        Me.GrpImageShaddingEffect.Controls.Add(Me.CmbImgShadDistance)
        Me.GrpImageShaddingEffect.Controls.Add(Me.Label2)
        Me.GrpImageShaddingEffect.Location = New System.Drawing.Point(12, 49)
        Me.GrpImageShaddingEffect.Name = "GrpImageShaddingEffect"
        Me.GrpImageShaddingEffect.Size = New System.Drawing.Size(304, 211)
        Me.GrpImageShaddingEffect.TabIndex = 2
        Me.GrpImageShaddingEffect.TabStop = False
        '
        'btnImgShadeColor
        '
        Me.btnImgShadeColor.BackColor = System.Drawing.Color.Silver
        Me.btnImgShadeColor.Location = New System.Drawing.Point(128, 27)
        Me.btnImgShadeColor.Name = "btnImgShadeColor"
        Me.btnImgShadeColor.Size = New System.Drawing.Size(67, 23)
        Me.btnImgShadeColor.TabIndex = 23
        Me.btnImgShadeColor.Text = "........."
        Me.btnImgShadeColor.UseVisualStyleBackColor = False
        '
        'btnImgHelp
        '
        Me.btnImgHelp.BackgroundImage = CType(resources.GetObject("btnImgHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnImgHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnImgHelp.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImgHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImgHelp.Location = New System.Drawing.Point(173, 169)
        Me.btnImgHelp.Name = "btnImgHelp"
        Me.btnImgHelp.Size = New System.Drawing.Size(48, 34)
        Me.btnImgHelp.TabIndex = 22
        Me.btnImgHelp.UseVisualStyleBackColor = True
        '
        'btnImgCancel
        '
        Me.btnImgCancel.Location = New System.Drawing.Point(227, 169)
        Me.btnImgCancel.Name = "btnImgCancel"
        Me.btnImgCancel.Size = New System.Drawing.Size(65, 34)
        Me.btnImgCancel.TabIndex = 21
        Me.btnImgCancel.Text = "&Cancel"
        Me.btnImgCancel.UseVisualStyleBackColor = True
        '
        'btnImgOk
        '
        Me.btnImgOk.Location = New System.Drawing.Point(102, 169)
        Me.btnImgOk.Name = "btnImgOk"
        Me.btnImgOk.Size = New System.Drawing.Size(65, 34)
        Me.btnImgOk.TabIndex = 20
        Me.btnImgOk.Text = "&OK"
        Me.btnImgOk.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoImgRightBottom)
        Me.GroupBox2.Controls.Add(Me.rdoImgRightTop)
        Me.GroupBox2.Controls.Add(Me.rdoImgLeftBottom)
        Me.GroupBox2.Controls.Add(Me.rdoImgLeftTop)
        Me.GroupBox2.Location = New System.Drawing.Point(32, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 67)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Direction"
        '
        'rdoImgRightBottom
        '
        Me.rdoImgRightBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoImgRightBottom.BackgroundImage = CType(resources.GetObject("rdoImgRightBottom.BackgroundImage"), System.Drawing.Image)
        Me.rdoImgRightBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoImgRightBottom.Checked = True
        Me.rdoImgRightBottom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoImgRightBottom.Location = New System.Drawing.Point(18, 19)
        Me.rdoImgRightBottom.Name = "rdoImgRightBottom"
        Me.rdoImgRightBottom.Size = New System.Drawing.Size(36, 36)
        Me.rdoImgRightBottom.TabIndex = 3
        Me.rdoImgRightBottom.TabStop = True
        Me.rdoImgRightBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoImgRightBottom.UseVisualStyleBackColor = True
        '
        'rdoImgRightTop
        '
        Me.rdoImgRightTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoImgRightTop.BackgroundImage = CType(resources.GetObject("rdoImgRightTop.BackgroundImage"), System.Drawing.Image)
        Me.rdoImgRightTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoImgRightTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoImgRightTop.Location = New System.Drawing.Point(206, 19)
        Me.rdoImgRightTop.Name = "rdoImgRightTop"
        Me.rdoImgRightTop.Size = New System.Drawing.Size(36, 36)
        Me.rdoImgRightTop.TabIndex = 2
        Me.rdoImgRightTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoImgRightTop.UseVisualStyleBackColor = True
        '
        'rdoImgLeftBottom
        '
        Me.rdoImgLeftBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoImgLeftBottom.BackgroundImage = CType(resources.GetObject("rdoImgLeftBottom.BackgroundImage"), System.Drawing.Image)
        Me.rdoImgLeftBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoImgLeftBottom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoImgLeftBottom.Location = New System.Drawing.Point(80, 19)
        Me.rdoImgLeftBottom.Name = "rdoImgLeftBottom"
        Me.rdoImgLeftBottom.Size = New System.Drawing.Size(36, 36)
        Me.rdoImgLeftBottom.TabIndex = 1
        Me.rdoImgLeftBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoImgLeftBottom.UseVisualStyleBackColor = True
        '
        'rdoImgLeftTop
        '
        Me.rdoImgLeftTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoImgLeftTop.BackgroundImage = CType(resources.GetObject("rdoImgLeftTop.BackgroundImage"), System.Drawing.Image)
        Me.rdoImgLeftTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.rdoImgLeftTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoImgLeftTop.Location = New System.Drawing.Point(141, 19)
        Me.rdoImgLeftTop.Name = "rdoImgLeftTop"
        Me.rdoImgLeftTop.Size = New System.Drawing.Size(36, 36)
        Me.rdoImgLeftTop.TabIndex = 0
        Me.rdoImgLeftTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoImgLeftTop.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Shade Distance"
        '
        'CmbImgShadDistance
        '
        Me.CmbImgShadDistance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbImgShadDistance.FormattingEnabled = True
        Me.CmbImgShadDistance.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", "100"})
        Me.CmbImgShadDistance.Location = New System.Drawing.Point(128, 55)
        Me.CmbImgShadDistance.Name = "CmbImgShadDistance"
        Me.CmbImgShadDistance.Size = New System.Drawing.Size(67, 21)
        Me.CmbImgShadDistance.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Shade Color"
        '
        'lblShaddingText
        '
        Me.lblShaddingText.AutoSize = True
        Me.lblShaddingText.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShaddingText.Location = New System.Drawing.Point(12, 17)
        Me.lblShaddingText.Name = "lblShaddingText"
        Me.lblShaddingText.Size = New System.Drawing.Size(274, 29)
        Me.lblShaddingText.TabIndex = 3
        Me.lblShaddingText.Text = "Image Shading Effects"
        '
        'btnCloseWindow
        '
        Me.btnCloseWindow.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseWindow.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseWindow.ForeColor = System.Drawing.Color.Red
        Me.btnCloseWindow.Location = New System.Drawing.Point(290, -5)
        Me.btnCloseWindow.Name = "btnCloseWindow"
        Me.btnCloseWindow.Size = New System.Drawing.Size(34, 22)
        Me.btnCloseWindow.TabIndex = 26
        Me.btnCloseWindow.Text = "X"
        Me.btnCloseWindow.UseVisualStyleBackColor = False
        '
        'frmShaddingEffects
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 273)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCloseWindow)
        Me.Controls.Add(Me.lblShaddingText)
        Me.Controls.Add(Me.GrpImageShaddingEffect)
        Me.Controls.Add(Me.GrpTextShadding)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShaddingEffects"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shadding Effects"
        Me.GrpTextShadding.ResumeLayout(False)
        Me.GrpTextShadding.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GrpImageShaddingEffect.ResumeLayout(False)
        Me.GrpImageShaddingEffect.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents GrpTextShadding As System.Windows.Forms.GroupBox
    Friend WithEvents btnTextHelp As System.Windows.Forms.Button
    Friend WithEvents btnTextCancel As System.Windows.Forms.Button
    Friend WithEvents btnTextOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoTextShadRightBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTextShadRightTop As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTextShadLeftBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTextShadLeftTop As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTextShadDistance As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GrpImageShaddingEffect As System.Windows.Forms.GroupBox
    Friend WithEvents btnImgHelp As System.Windows.Forms.Button
    Friend WithEvents btnImgCancel As System.Windows.Forms.Button
    Friend WithEvents btnImgOk As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoImgRightBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rdoImgRightTop As System.Windows.Forms.RadioButton
    Friend WithEvents rdoImgLeftBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rdoImgLeftTop As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbImgShadDistance As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblShaddingText As System.Windows.Forms.Label
    Friend WithEvents btnCloseWindow As System.Windows.Forms.Button
    Friend WithEvents btnImgShadeColor As System.Windows.Forms.Button
    Friend WithEvents btnTextShadeColor As System.Windows.Forms.Button
End Class
