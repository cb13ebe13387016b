<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEffectsBorder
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GrpTextBorder = New System.Windows.Forms.GroupBox
        Me.btnTextBorderColor = New System.Windows.Forms.Button
        Me.cmbTextBorderWidth = New System.Windows.Forms.ComboBox
        Me.btnTextOK = New System.Windows.Forms.Button
        Me.btnTextCancel = New System.Windows.Forms.Button
        Me.btnTextHelp = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GrpImageBorder = New System.Windows.Forms.GroupBox
        Me.btnImgBorderColor = New System.Windows.Forms.Button
        Me.CmbImgBorderWidth = New System.Windows.Forms.ComboBox
        Me.btnImgOk = New System.Windows.Forms.Button
        Me.btnImgCancel = New System.Windows.Forms.Button
        Me.btnImgHelp = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblBorderText = New System.Windows.Forms.Label
        Me.btnCloseWindow = New System.Windows.Forms.Button
        Me.GrpTextBorder.SuspendLayout()
        Me.GrpImageBorder.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpTextBorder
        '
        Me.GrpTextBorder.Controls.Add(Me.btnTextBorderColor)
        Me.GrpTextBorder.Controls.Add(Me.btnTextHelp)
        Me.GrpTextBorder.Controls.Add(Me.btnTextCancel)
        Me.GrpTextBorder.Controls.Add(Me.btnTextOK)
        Me.GrpTextBorder.Controls.Add(Me.Label3)
        Me.GrpTextBorder.Controls.Add(Me.cmbTextBorderWidth)
        Me.GrpTextBorder.Controls.Add(Me.Label4)
        Me.GrpTextBorder.Location = New System.Drawing.Point(12, 49)
        Me.GrpTextBorder.Name = "GrpTextBorder"
        Me.GrpTextBorder.Size = New System.Drawing.Size(304, 130)
        Me.GrpTextBorder.TabIndex = 1
        Me.GrpTextBorder.TabStop = False
        '
        'btnTextBorderColor
        '
        Me.btnTextBorderColor.BackColor = System.Drawing.Color.Silver
        Me.btnTextBorderColor.Location = New System.Drawing.Point(128, 27)
        Me.btnTextBorderColor.Name = "btnTextBorderColor"
        Me.btnTextBorderColor.Size = New System.Drawing.Size(67, 23)
        Me.btnTextBorderColor.TabIndex = 23
        Me.btnTextBorderColor.Text = "........."
        Me.btnTextBorderColor.UseVisualStyleBackColor = False
        '
        'btnTextHelp
        '
        Me.btnTextHelp.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTextHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTextHelp.Location = New System.Drawing.Point(173, 88)
        Me.btnTextHelp.Name = "btnTextHelp"
        Me.btnTextHelp.Size = New System.Drawing.Size(48, 34)
        Me.btnTextHelp.TabIndex = 22
        Me.btnTextHelp.Text = "?"
        Me.btnTextHelp.UseVisualStyleBackColor = True
        '
        'btnTextCancel
        '
        Me.btnTextCancel.Location = New System.Drawing.Point(227, 88)
        Me.btnTextCancel.Name = "btnTextCancel"
        Me.btnTextCancel.Size = New System.Drawing.Size(65, 34)
        Me.btnTextCancel.TabIndex = 21
        Me.btnTextCancel.Text = "&Cancel"
        Me.btnTextCancel.UseVisualStyleBackColor = True
        '
        'btnTextOK
        '
        Me.btnTextOK.Location = New System.Drawing.Point(102, 88)
        Me.btnTextOK.Name = "btnTextOK"
        Me.btnTextOK.Size = New System.Drawing.Size(65, 34)
        Me.btnTextOK.TabIndex = 20
        Me.btnTextOK.Text = "&OK"
        Me.btnTextOK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Border Width"
        '
        'cmbTextBorderWidth
        '
        Me.cmbTextBorderWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTextBorderWidth.FormattingEnabled = True
        Me.cmbTextBorderWidth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbTextBorderWidth.Location = New System.Drawing.Point(128, 55)
        Me.cmbTextBorderWidth.Name = "cmbTextBorderWidth"
        Me.cmbTextBorderWidth.Size = New System.Drawing.Size(67, 21)
        Me.cmbTextBorderWidth.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(47, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Border Color"
        '
        'GrpImageBorder
        '
        Me.GrpImageBorder.Controls.Add(Me.btnImgBorderColor)
        Me.GrpImageBorder.Controls.Add(Me.btnImgHelp)
        Me.GrpImageBorder.Controls.Add(Me.btnImgCancel)
        Me.GrpImageBorder.Controls.Add(Me.btnImgOk)
        Me.GrpImageBorder.Controls.Add(Me.Label1)
        Me.GrpImageBorder.Controls.Add(Me.CmbImgBorderWidth)
        Me.GrpImageBorder.Controls.Add(Me.Label2)
        Me.GrpImageBorder.Location = New System.Drawing.Point(12, 49)
        Me.GrpImageBorder.Name = "GrpImageBorder"
        Me.GrpImageBorder.Size = New System.Drawing.Size(304, 130)
        Me.GrpImageBorder.TabIndex = 2
        Me.GrpImageBorder.TabStop = False
        '
        'btnImgBorderColor
        '
        Me.btnImgBorderColor.BackColor = System.Drawing.Color.Silver
        Me.btnImgBorderColor.Location = New System.Drawing.Point(128, 27)
        Me.btnImgBorderColor.Name = "btnImgBorderColor"
        Me.btnImgBorderColor.Size = New System.Drawing.Size(67, 23)
        Me.btnImgBorderColor.TabIndex = 23
        Me.btnImgBorderColor.Text = "........."
        Me.btnImgBorderColor.UseVisualStyleBackColor = False
        '
        'btnImgHelp
        '
        Me.btnImgHelp.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImgHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImgHelp.Location = New System.Drawing.Point(173, 88)
        Me.btnImgHelp.Name = "btnImgHelp"
        Me.btnImgHelp.Size = New System.Drawing.Size(48, 34)
        Me.btnImgHelp.TabIndex = 22
        Me.btnImgHelp.Text = "?"
        Me.btnImgHelp.UseVisualStyleBackColor = True
        '
        'btnImgCancel
        '
        Me.btnImgCancel.Location = New System.Drawing.Point(227, 88)
        Me.btnImgCancel.Name = "btnImgCancel"
        Me.btnImgCancel.Size = New System.Drawing.Size(65, 34)
        Me.btnImgCancel.TabIndex = 21
        Me.btnImgCancel.Text = "&Cancel"
        Me.btnImgCancel.UseVisualStyleBackColor = True
        '
        'btnImgOk
        '
        Me.btnImgOk.Location = New System.Drawing.Point(102, 88)
        Me.btnImgOk.Name = "btnImgOk"
        Me.btnImgOk.Size = New System.Drawing.Size(65, 34)
        Me.btnImgOk.TabIndex = 20
        Me.btnImgOk.Text = "&OK"
        Me.btnImgOk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Border Width"
        '
        'CmbImgBorderWidth
        '
        Me.CmbImgBorderWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbImgBorderWidth.FormattingEnabled = True
        Me.CmbImgBorderWidth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.CmbImgBorderWidth.Location = New System.Drawing.Point(128, 55)
        Me.CmbImgBorderWidth.Name = "CmbImgBorderWidth"
        Me.CmbImgBorderWidth.Size = New System.Drawing.Size(67, 21)
        Me.CmbImgBorderWidth.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Border Color"
        '
        'lblBorderText
        '
        Me.lblBorderText.AutoSize = True
        Me.lblBorderText.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBorderText.Location = New System.Drawing.Point(12, 17)
        Me.lblBorderText.Name = "lblBorderText"
        Me.lblBorderText.Size = New System.Drawing.Size(260, 29)
        Me.lblBorderText.TabIndex = 3
        Me.lblBorderText.Text = "Image Border Effects"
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
        'frmEffectsBorder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 191)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCloseWindow)
        Me.Controls.Add(Me.lblBorderText)
        Me.Controls.Add(Me.GrpImageBorder)
        Me.Controls.Add(Me.GrpTextBorder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEffectsBorder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Border Effects"
        Me.GrpTextBorder.ResumeLayout(False)
        Me.GrpTextBorder.PerformLayout()
        Me.GrpImageBorder.ResumeLayout(False)
        Me.GrpImageBorder.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrpTextBorder As System.Windows.Forms.GroupBox
    Friend WithEvents btnTextBorderColor As System.Windows.Forms.Button
    Friend WithEvents cmbTextBorderWidth As System.Windows.Forms.ComboBox
    Friend WithEvents btnTextOK As System.Windows.Forms.Button
    Friend WithEvents btnTextCancel As System.Windows.Forms.Button
    Friend WithEvents btnTextHelp As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GrpImageBorder As System.Windows.Forms.GroupBox
    Friend WithEvents btnImgBorderColor As System.Windows.Forms.Button
    Friend WithEvents CmbImgBorderWidth As System.Windows.Forms.ComboBox
    Friend WithEvents btnImgOk As System.Windows.Forms.Button
    Friend WithEvents btnImgCancel As System.Windows.Forms.Button
    Friend WithEvents btnImgHelp As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblBorderText As System.Windows.Forms.Label
    Friend WithEvents btnCloseWindow As System.Windows.Forms.Button
End Class
