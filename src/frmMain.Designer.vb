Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnCloseWindow = New System.Windows.Forms.Button
        Me.btnMinimize = New System.Windows.Forms.Button
        Me.grpLayout = New System.Windows.Forms.GroupBox
        Me.lstLayoutCategory = New System.Windows.Forms.ListBox
        Me.lblCatCaption = New System.Windows.Forms.Label
        Me.lvLayouts = New System.Windows.Forms.ListView
        Me.ilLayouts = New System.Windows.Forms.ImageList(Me.components)
        Me.lblFormTitle = New System.Windows.Forms.Label
        Me.lblSelectBackground = New System.Windows.Forms.Label
        Me.lblEnterData = New System.Windows.Forms.Label
        Me.lblPreview = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.grpBackground = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabBackgrounds = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.lvBackgrounds = New System.Windows.Forms.ListView
        Me.ilBackgrounds = New System.Windows.Forms.ImageList(Me.components)
        Me.lstBackgroundCategory = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabBorders = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.lvBorders = New System.Windows.Forms.ListView
        Me.ilBorders = New System.Windows.Forms.ImageList(Me.components)
        Me.lstBorderCategory = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PicBackground = New System.Windows.Forms.PictureBox
        Me.PicBorder = New System.Windows.Forms.PictureBox
        Me.grpData = New System.Windows.Forms.GroupBox
        Me.btnBorder = New System.Windows.Forms.Button
        Me.btnShadding = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.SlideAngle = New System.Windows.Forms.TrackBar
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnImage = New System.Windows.Forms.Button
        Me.btnAddtext = New System.Windows.Forms.Button
        Me.CmbProperties = New System.Windows.Forms.ComboBox
        Me.PropertyGrd = New System.Windows.Forms.PropertyGrid
        Me.PicEnterData = New System.Windows.Forms.PictureBox
        Me.grpPreview = New System.Windows.Forms.GroupBox
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.rptCurrentFlyer1 = New FlyerCreator.rptPortrait
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuSendToBack = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuBringToFront = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.MAPISession1 = New AxMSMAPI.AxMAPISession
        Me.MAPIMessages1 = New AxMSMAPI.AxMAPIMessages
        Me.lblCopyRight = New System.Windows.Forms.Label
        Me.lblSelectLayout = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rptImage2 = New FlyerCreator.rptLandscape
        Me.rptImage1 = New FlyerCreator.rptLandscape
        Me.rptCurrentFlyer5 = New FlyerCreator.rptPortrait
        Me.rptCurrentFlyer4 = New FlyerCreator.rptPortrait
        Me.rptCurrentFlyer3 = New FlyerCreator.rptPortrait
        Me.rptCurrentFlyer2 = New FlyerCreator.rptPortrait
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PicBackImage = New System.Windows.Forms.PictureBox
        Me.btnRegister = New System.Windows.Forms.Button
        Me.btnEmail = New System.Windows.Forms.Button
        Me.btnUpload = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.picBottom = New System.Windows.Forms.PictureBox
        Me.grpLayout.SuspendLayout()
        Me.grpBackground.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabBackgrounds.SuspendLayout()
        Me.TabBorders.SuspendLayout()
        CType(Me.PicBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpData.SuspendLayout()
        CType(Me.SlideAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicEnterData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPreview.SuspendLayout()
        Me.cMenu.SuspendLayout()
        CType(Me.MAPISession1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MAPIMessages1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicBackImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCloseWindow
        '
        Me.btnCloseWindow.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseWindow.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseWindow.ForeColor = System.Drawing.Color.Red
        Me.btnCloseWindow.Location = New System.Drawing.Point(940, -5)
        Me.btnCloseWindow.Name = "btnCloseWindow"
        Me.btnCloseWindow.Size = New System.Drawing.Size(50, 25)
        Me.btnCloseWindow.TabIndex = 25
        Me.btnCloseWindow.Text = "X"
        Me.btnCloseWindow.UseVisualStyleBackColor = False
        '
        'btnMinimize
        '
        Me.btnMinimize.BackColor = System.Drawing.Color.Transparent
        Me.btnMinimize.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinimize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMinimize.Location = New System.Drawing.Point(901, -5)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(33, 25)
        Me.btnMinimize.TabIndex = 24
        Me.btnMinimize.Text = "_"
        Me.btnMinimize.UseVisualStyleBackColor = False
        '
        'grpLayout
        '
        Me.grpLayout.BackColor = System.Drawing.Color.Transparent
        Me.grpLayout.Controls.Add(Me.lstLayoutCategory)
        Me.grpLayout.Controls.Add(Me.lblCatCaption)
        Me.grpLayout.Controls.Add(Me.lvLayouts)
        Me.grpLayout.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.grpLayout.Location = New System.Drawing.Point(12, 48)
        Me.grpLayout.Name = "grpLayout"
        Me.grpLayout.Size = New System.Drawing.Size(978, 605)
        Me.grpLayout.TabIndex = 4
        Me.grpLayout.TabStop = False
        Me.grpLayout.Tag = "1"
        Me.grpLayout.Visible = False
        '
        'lstLayoutCategory
        '
        Me.lstLayoutCategory.FormattingEnabled = True
        Me.lstLayoutCategory.HorizontalScrollbar = True
        Me.lstLayoutCategory.IntegralHeight = False
        Me.lstLayoutCategory.Items.AddRange(New Object() {"< Show All >"})
        Me.lstLayoutCategory.Location = New System.Drawing.Point(618, 35)
        Me.lstLayoutCategory.Name = "lstLayoutCategory"
        Me.lstLayoutCategory.Size = New System.Drawing.Size(350, 563)
        Me.lstLayoutCategory.TabIndex = 3
        '
        'lblCatCaption
        '
        Me.lblCatCaption.Location = New System.Drawing.Point(618, 19)
        Me.lblCatCaption.Name = "lblCatCaption"
        Me.lblCatCaption.Size = New System.Drawing.Size(92, 20)
        Me.lblCatCaption.TabIndex = 2
        Me.lblCatCaption.Text = "Select Category:"
        '
        'lvLayouts
        '
        Me.lvLayouts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvLayouts.LargeImageList = Me.ilLayouts
        Me.lvLayouts.Location = New System.Drawing.Point(12, 19)
        Me.lvLayouts.MultiSelect = False
        Me.lvLayouts.Name = "lvLayouts"
        Me.lvLayouts.Size = New System.Drawing.Size(600, 580)
        Me.lvLayouts.SmallImageList = Me.ilLayouts
        Me.lvLayouts.TabIndex = 0
        Me.lvLayouts.UseCompatibleStateImageBehavior = False
        '
        'ilLayouts
        '
        Me.ilLayouts.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilLayouts.ImageSize = New System.Drawing.Size(100, 100)
        Me.ilLayouts.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblFormTitle
        '
        Me.lblFormTitle.AutoSize = True
        Me.lblFormTitle.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormTitle.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblFormTitle.Location = New System.Drawing.Point(3, 4)
        Me.lblFormTitle.Name = "lblFormTitle"
        Me.lblFormTitle.Size = New System.Drawing.Size(172, 24)
        Me.lblFormTitle.TabIndex = 5
        Me.lblFormTitle.Text = "PRIVIVEX Flyer Creator"
        '
        'lblSelectBackground
        '
        Me.lblSelectBackground.AutoSize = True
        Me.lblSelectBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectBackground.ForeColor = System.Drawing.Color.Silver
        Me.lblSelectBackground.Location = New System.Drawing.Point(146, 36)
        Me.lblSelectBackground.Name = "lblSelectBackground"
        Me.lblSelectBackground.Size = New System.Drawing.Size(115, 13)
        Me.lblSelectBackground.TabIndex = 7
        Me.lblSelectBackground.Text = "Select Background"
        '
        'lblEnterData
        '
        Me.lblEnterData.AutoSize = True
        Me.lblEnterData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterData.ForeColor = System.Drawing.Color.Silver
        Me.lblEnterData.Location = New System.Drawing.Point(301, 36)
        Me.lblEnterData.Name = "lblEnterData"
        Me.lblEnterData.Size = New System.Drawing.Size(68, 13)
        Me.lblEnterData.TabIndex = 8
        Me.lblEnterData.Text = "Enter Data"
        '
        'lblPreview
        '
        Me.lblPreview.AutoSize = True
        Me.lblPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.ForeColor = System.Drawing.Color.Silver
        Me.lblPreview.Location = New System.Drawing.Point(408, 36)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(52, 13)
        Me.lblPreview.TabIndex = 9
        Me.lblPreview.Text = "Preview"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(760, 668)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(113, 34)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Text = "&Next >>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(587, 668)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(113, 34)
        Me.btnBack.TabIndex = 12
        Me.btnBack.Text = "<< &Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(901, 667)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 34)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpBackground
        '
        Me.grpBackground.BackColor = System.Drawing.Color.Transparent
        Me.grpBackground.Controls.Add(Me.TabControl1)
        Me.grpBackground.Controls.Add(Me.PicBackground)
        Me.grpBackground.Controls.Add(Me.PicBorder)
        Me.grpBackground.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.grpBackground.Location = New System.Drawing.Point(12, 48)
        Me.grpBackground.Name = "grpBackground"
        Me.grpBackground.Size = New System.Drawing.Size(978, 605)
        Me.grpBackground.TabIndex = 20
        Me.grpBackground.TabStop = False
        Me.grpBackground.Tag = "2"
        Me.grpBackground.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabBackgrounds)
        Me.TabControl1.Controls.Add(Me.TabBorders)
        Me.TabControl1.Location = New System.Drawing.Point(618, 20)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(350, 580)
        Me.TabControl1.TabIndex = 2
        '
        'TabBackgrounds
        '
        Me.TabBackgrounds.Controls.Add(Me.Label2)
        Me.TabBackgrounds.Controls.Add(Me.lvBackgrounds)
        Me.TabBackgrounds.Controls.Add(Me.lstBackgroundCategory)
        Me.TabBackgrounds.Controls.Add(Me.Label1)
        Me.TabBackgrounds.Location = New System.Drawing.Point(4, 22)
        Me.TabBackgrounds.Name = "TabBackgrounds"
        Me.TabBackgrounds.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBackgrounds.Size = New System.Drawing.Size(342, 554)
        Me.TabBackgrounds.TabIndex = 0
        Me.TabBackgrounds.Text = "Background"
        Me.TabBackgrounds.ToolTipText = "Select Background"
        Me.TabBackgrounds.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Select Image for Background:"
        '
        'lvBackgrounds
        '
        Me.lvBackgrounds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvBackgrounds.LargeImageList = Me.ilBackgrounds
        Me.lvBackgrounds.Location = New System.Drawing.Point(6, 140)
        Me.lvBackgrounds.MultiSelect = False
        Me.lvBackgrounds.Name = "lvBackgrounds"
        Me.lvBackgrounds.Size = New System.Drawing.Size(330, 408)
        Me.lvBackgrounds.SmallImageList = Me.ilBackgrounds
        Me.lvBackgrounds.TabIndex = 6
        Me.lvBackgrounds.UseCompatibleStateImageBehavior = False
        '
        'ilBackgrounds
        '
        Me.ilBackgrounds.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilBackgrounds.ImageSize = New System.Drawing.Size(100, 100)
        Me.ilBackgrounds.TransparentColor = System.Drawing.Color.Transparent
        '
        'lstBackgroundCategory
        '
        Me.lstBackgroundCategory.FormattingEnabled = True
        Me.lstBackgroundCategory.HorizontalScrollbar = True
        Me.lstBackgroundCategory.IntegralHeight = False
        Me.lstBackgroundCategory.Items.AddRange(New Object() {"< Show All >"})
        Me.lstBackgroundCategory.Location = New System.Drawing.Point(6, 19)
        Me.lstBackgroundCategory.Name = "lstBackgroundCategory"
        Me.lstBackgroundCategory.Size = New System.Drawing.Size(330, 93)
        Me.lstBackgroundCategory.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Select Category:"
        '
        'TabBorders
        '
        Me.TabBorders.Controls.Add(Me.Label3)
        Me.TabBorders.Controls.Add(Me.lvBorders)
        Me.TabBorders.Controls.Add(Me.lstBorderCategory)
        Me.TabBorders.Controls.Add(Me.Label4)
        Me.TabBorders.Location = New System.Drawing.Point(4, 22)
        Me.TabBorders.Name = "TabBorders"
        Me.TabBorders.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBorders.Size = New System.Drawing.Size(342, 554)
        Me.TabBorders.TabIndex = 1
        Me.TabBorders.Text = "Borders"
        Me.TabBorders.ToolTipText = "Select Border"
        Me.TabBorders.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Select Image for Border:"
        '
        'lvBorders
        '
        Me.lvBorders.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvBorders.LargeImageList = Me.ilBorders
        Me.lvBorders.Location = New System.Drawing.Point(6, 140)
        Me.lvBorders.MultiSelect = False
        Me.lvBorders.Name = "lvBorders"
        Me.lvBorders.Size = New System.Drawing.Size(330, 408)
        Me.lvBorders.SmallImageList = Me.ilBorders
        Me.lvBorders.TabIndex = 10
        Me.lvBorders.UseCompatibleStateImageBehavior = False
        '
        'ilBorders
        '
        Me.ilBorders.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilBorders.ImageSize = New System.Drawing.Size(80, 80)
        Me.ilBorders.TransparentColor = System.Drawing.Color.Transparent
        '
        'lstBorderCategory
        '
        Me.lstBorderCategory.FormattingEnabled = True
        Me.lstBorderCategory.HorizontalScrollbar = True
        Me.lstBorderCategory.IntegralHeight = False
        Me.lstBorderCategory.Items.AddRange(New Object() {"< Show All >"})
        Me.lstBorderCategory.Location = New System.Drawing.Point(6, 19)
        Me.lstBorderCategory.Name = "lstBorderCategory"
        Me.lstBorderCategory.Size = New System.Drawing.Size(330, 93)
        Me.lstBorderCategory.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Select Category:"
        '
        'PicBackground
        '
        Me.PicBackground.BackColor = System.Drawing.Color.Transparent
        Me.PicBackground.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBackground.Location = New System.Drawing.Point(12, 19)
        Me.PicBackground.Name = "PicBackground"
        Me.PicBackground.Size = New System.Drawing.Size(600, 580)
        Me.PicBackground.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBackground.TabIndex = 0
        Me.PicBackground.TabStop = False
        '
        'PicBorder
        '
        Me.PicBorder.BackColor = System.Drawing.Color.Transparent
        Me.PicBorder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBorder.Location = New System.Drawing.Point(12, 19)
        Me.PicBorder.Name = "PicBorder"
        Me.PicBorder.Size = New System.Drawing.Size(600, 580)
        Me.PicBorder.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBorder.TabIndex = 1
        Me.PicBorder.TabStop = False
        '
        'grpData
        '
        Me.grpData.BackColor = System.Drawing.Color.Transparent
        Me.grpData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.grpData.Controls.Add(Me.btnBorder)
        Me.grpData.Controls.Add(Me.btnShadding)
        Me.grpData.Controls.Add(Me.Label7)
        Me.grpData.Controls.Add(Me.Label6)
        Me.grpData.Controls.Add(Me.Label5)
        Me.grpData.Controls.Add(Me.SlideAngle)
        Me.grpData.Controls.Add(Me.btnRemove)
        Me.grpData.Controls.Add(Me.btnImage)
        Me.grpData.Controls.Add(Me.btnAddtext)
        Me.grpData.Controls.Add(Me.CmbProperties)
        Me.grpData.Controls.Add(Me.PropertyGrd)
        Me.grpData.Controls.Add(Me.PicEnterData)
        Me.grpData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.grpData.Location = New System.Drawing.Point(12, 48)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(978, 605)
        Me.grpData.TabIndex = 21
        Me.grpData.TabStop = False
        Me.grpData.Tag = "3"
        Me.grpData.Visible = False
        '
        'btnBorder
        '
        Me.btnBorder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBorder.FlatAppearance.BorderSize = 0
        Me.btnBorder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorder.Image = CType(resources.GetObject("btnBorder.Image"), System.Drawing.Image)
        Me.btnBorder.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBorder.Location = New System.Drawing.Point(669, 14)
        Me.btnBorder.Name = "btnBorder"
        Me.btnBorder.Size = New System.Drawing.Size(54, 44)
        Me.btnBorder.TabIndex = 35
        Me.btnBorder.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBorder.UseVisualStyleBackColor = True
        '
        'btnShadding
        '
        Me.btnShadding.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShadding.FlatAppearance.BorderSize = 0
        Me.btnShadding.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShadding.Image = CType(resources.GetObject("btnShadding.Image"), System.Drawing.Image)
        Me.btnShadding.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShadding.Location = New System.Drawing.Point(729, 14)
        Me.btnShadding.Name = "btnShadding"
        Me.btnShadding.Size = New System.Drawing.Size(54, 44)
        Me.btnShadding.TabIndex = 34
        Me.btnShadding.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnShadding.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Location = New System.Drawing.Point(943, 582)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "360"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(625, 582)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "-360"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(786, 583)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "0"
        '
        'SlideAngle
        '
        Me.SlideAngle.Location = New System.Drawing.Point(618, 553)
        Me.SlideAngle.Maximum = 360
        Me.SlideAngle.Minimum = -360
        Me.SlideAngle.Name = "SlideAngle"
        Me.SlideAngle.Size = New System.Drawing.Size(350, 45)
        Me.SlideAngle.TabIndex = 30
        '
        'btnRemove
        '
        Me.btnRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRemove.FlatAppearance.BorderSize = 0
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Image = My.Resources.Resources.Delete1
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRemove.Location = New System.Drawing.Point(913, 14)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(54, 44)
        Me.btnRemove.TabIndex = 29
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnImage
        '
        Me.btnImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImage.FlatAppearance.BorderSize = 0
        Me.btnImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImage.Image = My.Resources.Resources.Image
        Me.btnImage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnImage.Location = New System.Drawing.Point(851, 14)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(54, 44)
        Me.btnImage.TabIndex = 28
        Me.btnImage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnImage.UseVisualStyleBackColor = True
        '
        'btnAddtext
        '
        Me.btnAddtext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAddtext.FlatAppearance.BorderSize = 0
        Me.btnAddtext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddtext.Image = My.Resources.Resources.Text
        Me.btnAddtext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddtext.Location = New System.Drawing.Point(789, 14)
        Me.btnAddtext.Name = "btnAddtext"
        Me.btnAddtext.Size = New System.Drawing.Size(54, 44)
        Me.btnAddtext.TabIndex = 27
        Me.btnAddtext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAddtext.UseVisualStyleBackColor = True
        '
        'CmbProperties
        '
        Me.CmbProperties.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbProperties.FormattingEnabled = True
        Me.CmbProperties.Location = New System.Drawing.Point(618, 60)
        Me.CmbProperties.Name = "CmbProperties"
        Me.CmbProperties.Size = New System.Drawing.Size(350, 21)
        Me.CmbProperties.TabIndex = 4
        '
        'PropertyGrd
        '
        Me.PropertyGrd.AccessibleName = "sam"
        Me.PropertyGrd.Location = New System.Drawing.Point(618, 79)
        Me.PropertyGrd.Name = "PropertyGrd"
        Me.PropertyGrd.Size = New System.Drawing.Size(350, 470)
        Me.PropertyGrd.TabIndex = 0
        '
        'PicEnterData
        '
        Me.PicEnterData.BackColor = System.Drawing.Color.Transparent
        Me.PicEnterData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PicEnterData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicEnterData.Location = New System.Drawing.Point(6, 10)
        Me.PicEnterData.Name = "PicEnterData"
        Me.PicEnterData.Size = New System.Drawing.Size(600, 580)
        Me.PicEnterData.TabIndex = 2
        Me.PicEnterData.TabStop = False
        '
        'grpPreview
        '
        Me.grpPreview.BackColor = System.Drawing.Color.Transparent
        Me.grpPreview.Controls.Add(Me.CrystalReportViewer1)
        Me.grpPreview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.grpPreview.Location = New System.Drawing.Point(12, 48)
        Me.grpPreview.Name = "grpPreview"
        Me.grpPreview.Size = New System.Drawing.Size(978, 605)
        Me.grpPreview.TabIndex = 22
        Me.grpPreview.TabStop = False
        Me.grpPreview.Tag = "4"
        Me.grpPreview.Visible = False
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = 0
        Me.CrystalReportViewer1.AutoScroll = True
        Me.CrystalReportViewer1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.DisplayGroupTree = False
        Me.CrystalReportViewer1.DisplayStatusBar = False
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(3, 16)
        Me.CrystalReportViewer1.Margin = New System.Windows.Forms.Padding(0)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.ReportSource = Me.rptCurrentFlyer1
        Me.CrystalReportViewer1.ShowGotoPageButton = False
        Me.CrystalReportViewer1.ShowGroupTreeButton = False
        Me.CrystalReportViewer1.ShowPageNavigateButtons = False
        Me.CrystalReportViewer1.ShowTextSearchButton = False
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(972, 586)
        Me.CrystalReportViewer1.TabIndex = 3
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSendToBack, Me.MenuBringToFront})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cMenu.Size = New System.Drawing.Size(154, 48)
        '
        'MenuSendToBack
        '
        Me.MenuSendToBack.Name = "MenuSendToBack"
        Me.MenuSendToBack.Size = New System.Drawing.Size(153, 22)
        Me.MenuSendToBack.Text = "Send To Back"
        '
        'MenuBringToFront
        '
        Me.MenuBringToFront.Name = "MenuBringToFront"
        Me.MenuBringToFront.Size = New System.Drawing.Size(153, 22)
        Me.MenuBringToFront.Text = "Bring To Front"
        '
        'MAPISession1
        '
        Me.MAPISession1.Enabled = True
        Me.MAPISession1.Location = New System.Drawing.Point(378, 667)
        Me.MAPISession1.Name = "MAPISession1"
        Me.MAPISession1.OcxState = CType(resources.GetObject("MAPISession1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MAPISession1.Size = New System.Drawing.Size(38, 38)
        Me.MAPISession1.TabIndex = 36
        '
        'MAPIMessages1
        '
        Me.MAPIMessages1.Enabled = True
        Me.MAPIMessages1.Location = New System.Drawing.Point(422, 667)
        Me.MAPIMessages1.Name = "MAPIMessages1"
        Me.MAPIMessages1.OcxState = CType(resources.GetObject("MAPIMessages1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MAPIMessages1.Size = New System.Drawing.Size(38, 38)
        Me.MAPIMessages1.TabIndex = 35
        '
        'lblCopyRight
        '
        Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblCopyRight.Location = New System.Drawing.Point(223, 668)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.Size = New System.Drawing.Size(270, 46)
        Me.lblCopyRight.TabIndex = 38
        Me.lblCopyRight.Text = "Copyright 2007 PRIVIVEX Flyer Creator All Right Reserved. " & ChrW(13) & ChrW(10) & "Owned By PRIVIVEX Software Solutions Inc"
        Me.lblCopyRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSelectLayout
        '
        Me.lblSelectLayout.AutoSize = True
        Me.lblSelectLayout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSelectLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectLayout.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblSelectLayout.Location = New System.Drawing.Point(21, 36)
        Me.lblSelectLayout.Name = "lblSelectLayout"
        Me.lblSelectLayout.Size = New System.Drawing.Size(85, 13)
        Me.lblSelectLayout.TabIndex = 6
        Me.lblSelectLayout.Text = "Select Layout"
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.PicBackImage)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        Me.GroupBox1.Visible = False
        '
        'PicBackImage
        '
        Me.PicBackImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PicBackImage.Location = New System.Drawing.Point(0, 0)
        Me.PicBackImage.Name = "PicBackImage"
        Me.PicBackImage.Size = New System.Drawing.Size(100, 50)
        Me.PicBackImage.TabIndex = 41
        Me.PicBackImage.TabStop = False
        '
        'btnRegister
        '
        Me.btnRegister.BackgroundImage = CType(resources.GetObject("btnRegister.BackgroundImage"), System.Drawing.Image)
        Me.btnRegister.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRegister.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegister.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRegister.Location = New System.Drawing.Point(533, 668)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(48, 34)
        Me.btnRegister.TabIndex = 39
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnEmail
        '
        Me.btnEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEmail.FlatAppearance.BorderSize = 0
        Me.btnEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmail.Image = CType(resources.GetObject("btnEmail.Image"), System.Drawing.Image)
        Me.btnEmail.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEmail.Location = New System.Drawing.Point(103, 659)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(42, 54)
        Me.btnEmail.TabIndex = 18
        Me.btnEmail.Text = "&EMail"
        Me.btnEmail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEmail.UseVisualStyleBackColor = True
        '
        'btnUpload
        '
        Me.btnUpload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUpload.FlatAppearance.BorderSize = 0
        Me.btnUpload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpload.Image = CType(resources.GetObject("btnUpload.Image"), System.Drawing.Image)
        Me.btnUpload.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnUpload.Location = New System.Drawing.Point(151, 659)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(50, 54)
        Me.btnUpload.TabIndex = 16
        Me.btnUpload.Text = "&Upload"
        Me.btnUpload.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(55, 659)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(42, 54)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrint.FlatAppearance.BorderSize = 0
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(7, 659)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(42, 54)
        Me.btnPrint.TabIndex = 14
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.BackgroundImage = CType(resources.GetObject("btnHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnHelp.Location = New System.Drawing.Point(706, 668)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(48, 34)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'picBottom
        '
        Me.picBottom.Image = CType(resources.GetObject("picBottom.Image"), System.Drawing.Image)
        Me.picBottom.Location = New System.Drawing.Point(-15, 658)
        Me.picBottom.Name = "picBottom"
        Me.picBottom.Size = New System.Drawing.Size(1033, 55)
        Me.picBottom.TabIndex = 10
        Me.picBottom.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(1002, 710)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me.MAPISession1)
        Me.Controls.Add(Me.MAPIMessages1)
        Me.Controls.Add(Me.lblPreview)
        Me.Controls.Add(Me.lblEnterData)
        Me.Controls.Add(Me.lblSelectBackground)
        Me.Controls.Add(Me.lblSelectLayout)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEmail)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lblFormTitle)
        Me.Controls.Add(Me.picBottom)
        Me.Controls.Add(Me.btnMinimize)
        Me.Controls.Add(Me.btnCloseWindow)
        Me.Controls.Add(Me.grpData)
        Me.Controls.Add(Me.grpPreview)
        Me.Controls.Add(Me.grpLayout)
        Me.Controls.Add(Me.grpBackground)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpLayout.ResumeLayout(False)
        Me.grpBackground.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabBackgrounds.ResumeLayout(False)
        Me.TabBackgrounds.PerformLayout()
        Me.TabBorders.ResumeLayout(False)
        Me.TabBorders.PerformLayout()
        CType(Me.PicBackground, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBorder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpData.ResumeLayout(False)
        Me.grpData.PerformLayout()
        CType(Me.SlideAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicEnterData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPreview.ResumeLayout(False)
        Me.cMenu.ResumeLayout(False)
        CType(Me.MAPISession1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MAPIMessages1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicBackImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
