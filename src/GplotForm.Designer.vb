<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GplotForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRandomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastF = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrHeartBeat = New System.Windows.Forms.Timer(Me.components)
        Me.ofdLoadFunction = New System.Windows.Forms.OpenFileDialog()
        Me.sfdSaveImageAndFunction = New System.Windows.Forms.SaveFileDialog()
        Me.btnShowFixedPlot = New System.Windows.Forms.Button()
        Me.grpFunction = New System.Windows.Forms.GroupBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCenter = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtZd = New System.Windows.Forms.TextBox()
        Me.txtZZd = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtZn = New System.Windows.Forms.TextBox()
        Me.txtZZn = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpQuickSet = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.picQuickSetZZd = New System.Windows.Forms.PictureBox()
        Me.picQuickSetZd = New System.Windows.Forms.PictureBox()
        Me.picQuickSetZZn = New System.Windows.Forms.PictureBox()
        Me.picQuickSetZn = New System.Windows.Forms.PictureBox()
        Me.grpImageSize = New System.Windows.Forms.GroupBox()
        Me.chkTinyOnRandom = New System.Windows.Forms.CheckBox()
        Me.txtImageHeight = New System.Windows.Forms.TextBox()
        Me.txtImageWidth = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnCustom = New System.Windows.Forms.Button()
        Me.btnPostcard = New System.Windows.Forms.Button()
        Me.btnTiny = New System.Windows.Forms.Button()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtLnEps = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.chkPolar = New System.Windows.Forms.CheckBox()
        Me.txtZdMaxMod = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtZZdMaxMod = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtZnMinMod = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtZnMaxMod = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtZZnMaxMod = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.mnuMain.SuspendLayout()
        Me.grpFunction.SuspendLayout()
        Me.grpQuickSet.SuspendLayout()
        CType(Me.picQuickSetZZd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuickSetZd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuickSetZZn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQuickSetZn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImageSize.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuPlot, Me.mnuRandomize, Me.mnuLastF, Me.mnuOptions, Me.mnuExit})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(634, 24)
        Me.mnuMain.TabIndex = 16
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSave})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(205, 22)
        Me.tsmOpen.Text = "&Open function file"
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.Size = New System.Drawing.Size(205, 22)
        Me.tsmSave.Text = "&Save image and function"
        '
        'mnuPlot
        '
        Me.mnuPlot.Name = "mnuPlot"
        Me.mnuPlot.Size = New System.Drawing.Size(40, 20)
        Me.mnuPlot.Text = "&Plot"
        '
        'mnuRandomize
        '
        Me.mnuRandomize.Name = "mnuRandomize"
        Me.mnuRandomize.Size = New System.Drawing.Size(78, 20)
        Me.mnuRandomize.Text = "&Randomize"
        '
        'mnuLastF
        '
        Me.mnuLastF.Name = "mnuLastF"
        Me.mnuLastF.Size = New System.Drawing.Size(47, 20)
        Me.mnuLastF.Text = "&Last f"
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(37, 20)
        Me.mnuExit.Text = "E&xit"
        '
        'tmrHeartBeat
        '
        Me.tmrHeartBeat.Interval = 1
        '
        'ofdLoadFunction
        '
        Me.ofdLoadFunction.Filter = "Gplot Files|*.gpf"
        Me.ofdLoadFunction.InitialDirectory = "C:\Users\SampleUser\GplotImages"
        '
        'sfdSaveImageAndFunction
        '
        Me.sfdSaveImageAndFunction.Filter = "Windows Bitmaps|*.bmp"
        Me.sfdSaveImageAndFunction.InitialDirectory = "C:\Users\SampleUser\GplotImages"
        '
        'btnShowFixedPlot
        '
        Me.btnShowFixedPlot.Location = New System.Drawing.Point(15, 462)
        Me.btnShowFixedPlot.Name = "btnShowFixedPlot"
        Me.btnShowFixedPlot.Size = New System.Drawing.Size(145, 23)
        Me.btnShowFixedPlot.TabIndex = 34
        Me.btnShowFixedPlot.Text = "Show Fixed Cycles"
        Me.btnShowFixedPlot.UseVisualStyleBackColor = True
        '
        'grpFunction
        '
        Me.grpFunction.Controls.Add(Me.txtHeight)
        Me.grpFunction.Controls.Add(Me.Label7)
        Me.grpFunction.Controls.Add(Me.txtCenter)
        Me.grpFunction.Controls.Add(Me.Label6)
        Me.grpFunction.Controls.Add(Me.txtZd)
        Me.grpFunction.Controls.Add(Me.txtZZd)
        Me.grpFunction.Controls.Add(Me.Label5)
        Me.grpFunction.Controls.Add(Me.Label4)
        Me.grpFunction.Controls.Add(Me.Label3)
        Me.grpFunction.Controls.Add(Me.Label2)
        Me.grpFunction.Controls.Add(Me.txtZn)
        Me.grpFunction.Controls.Add(Me.txtZZn)
        Me.grpFunction.Controls.Add(Me.Label1)
        Me.grpFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFunction.Location = New System.Drawing.Point(15, 43)
        Me.grpFunction.Name = "grpFunction"
        Me.grpFunction.Size = New System.Drawing.Size(405, 207)
        Me.grpFunction.TabIndex = 35
        Me.grpFunction.TabStop = False
        Me.grpFunction.Text = "FUNCTION DEFINITION"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(294, 161)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(100, 20)
        Me.txtHeight.TabIndex = 60
        Me.txtHeight.Text = "10"
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(250, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Height"
        '
        'txtCenter
        '
        Me.txtCenter.BackColor = System.Drawing.SystemColors.Window
        Me.txtCenter.Location = New System.Drawing.Point(294, 129)
        Me.txtCenter.Name = "txtCenter"
        Me.txtCenter.Size = New System.Drawing.Size(100, 20)
        Me.txtCenter.TabIndex = 58
        Me.txtCenter.Text = "0"
        Me.txtCenter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(250, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Center"
        '
        'txtZd
        '
        Me.txtZd.Location = New System.Drawing.Point(225, 74)
        Me.txtZd.Name = "txtZd"
        Me.txtZd.Size = New System.Drawing.Size(100, 20)
        Me.txtZd.TabIndex = 56
        Me.txtZd.Text = "5"
        Me.txtZd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZZd
        '
        Me.txtZZd.Location = New System.Drawing.Point(83, 74)
        Me.txtZZd.Name = "txtZZd"
        Me.txtZZd.Size = New System.Drawing.Size(100, 20)
        Me.txtZZd.TabIndex = 55
        Me.txtZZd.Text = "3 - 4 i"
        Me.txtZZd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(331, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Z   +    1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(186, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "ZZ   + "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(346, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Z"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(201, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "ZZ   + "
        '
        'txtZn
        '
        Me.txtZn.Location = New System.Drawing.Point(240, 37)
        Me.txtZn.Name = "txtZn"
        Me.txtZn.Size = New System.Drawing.Size(100, 20)
        Me.txtZn.TabIndex = 50
        Me.txtZn.Text = "1.42*exp(2.13 i)"
        Me.txtZn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZZn
        '
        Me.txtZZn.Location = New System.Drawing.Point(95, 37)
        Me.txtZZn.Name = "txtZZn"
        Me.txtZZn.Size = New System.Drawing.Size(100, 20)
        Me.txtZZn.TabIndex = 49
        Me.txtZZn.Text = "2 - 2 i"
        Me.txtZZn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "f(z) ="
        '
        'grpQuickSet
        '
        Me.grpQuickSet.Controls.Add(Me.Label14)
        Me.grpQuickSet.Controls.Add(Me.Label13)
        Me.grpQuickSet.Controls.Add(Me.Label12)
        Me.grpQuickSet.Controls.Add(Me.Label11)
        Me.grpQuickSet.Controls.Add(Me.picQuickSetZZd)
        Me.grpQuickSet.Controls.Add(Me.picQuickSetZd)
        Me.grpQuickSet.Controls.Add(Me.picQuickSetZZn)
        Me.grpQuickSet.Controls.Add(Me.picQuickSetZn)
        Me.grpQuickSet.Location = New System.Drawing.Point(443, 27)
        Me.grpQuickSet.Name = "grpQuickSet"
        Me.grpQuickSet.Size = New System.Drawing.Size(172, 410)
        Me.grpQuickSet.TabIndex = 61
        Me.grpQuickSet.TabStop = False
        Me.grpQuickSet.Text = "FUNCTION QUICK SET"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(111, 329)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 13)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "ZZd"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(111, 240)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Zd"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(111, 145)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 13)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "ZZn"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(111, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "Zn"
        '
        'picQuickSetZZd
        '
        Me.picQuickSetZZd.InitialImage = Nothing
        Me.picQuickSetZZd.Location = New System.Drawing.Point(35, 310)
        Me.picQuickSetZZd.Name = "picQuickSetZZd"
        Me.picQuickSetZZd.Size = New System.Drawing.Size(70, 70)
        Me.picQuickSetZZd.TabIndex = 37
        Me.picQuickSetZZd.TabStop = False
        '
        'picQuickSetZd
        '
        Me.picQuickSetZd.InitialImage = Nothing
        Me.picQuickSetZd.Location = New System.Drawing.Point(35, 218)
        Me.picQuickSetZd.Name = "picQuickSetZd"
        Me.picQuickSetZd.Size = New System.Drawing.Size(70, 70)
        Me.picQuickSetZd.TabIndex = 36
        Me.picQuickSetZd.TabStop = False
        '
        'picQuickSetZZn
        '
        Me.picQuickSetZZn.InitialImage = Nothing
        Me.picQuickSetZZn.Location = New System.Drawing.Point(35, 119)
        Me.picQuickSetZZn.Name = "picQuickSetZZn"
        Me.picQuickSetZZn.Size = New System.Drawing.Size(70, 70)
        Me.picQuickSetZZn.TabIndex = 35
        Me.picQuickSetZZn.TabStop = False
        '
        'picQuickSetZn
        '
        Me.picQuickSetZn.InitialImage = Nothing
        Me.picQuickSetZn.Location = New System.Drawing.Point(35, 30)
        Me.picQuickSetZn.Name = "picQuickSetZn"
        Me.picQuickSetZn.Size = New System.Drawing.Size(70, 70)
        Me.picQuickSetZn.TabIndex = 34
        Me.picQuickSetZn.TabStop = False
        '
        'grpImageSize
        '
        Me.grpImageSize.Controls.Add(Me.chkTinyOnRandom)
        Me.grpImageSize.Controls.Add(Me.txtImageHeight)
        Me.grpImageSize.Controls.Add(Me.txtImageWidth)
        Me.grpImageSize.Controls.Add(Me.Label10)
        Me.grpImageSize.Controls.Add(Me.Label9)
        Me.grpImageSize.Controls.Add(Me.btnCustom)
        Me.grpImageSize.Controls.Add(Me.btnPostcard)
        Me.grpImageSize.Controls.Add(Me.btnTiny)
        Me.grpImageSize.Location = New System.Drawing.Point(15, 267)
        Me.grpImageSize.Name = "grpImageSize"
        Me.grpImageSize.Size = New System.Drawing.Size(330, 177)
        Me.grpImageSize.TabIndex = 42
        Me.grpImageSize.TabStop = False
        Me.grpImageSize.Text = "IMAGE SIZE"
        '
        'chkTinyOnRandom
        '
        Me.chkTinyOnRandom.AutoSize = True
        Me.chkTinyOnRandom.Location = New System.Drawing.Point(94, 146)
        Me.chkTinyOnRandom.Name = "chkTinyOnRandom"
        Me.chkTinyOnRandom.Size = New System.Drawing.Size(173, 17)
        Me.chkTinyOnRandom.TabIndex = 34
        Me.chkTinyOnRandom.Text = "Always use Tiny on Randomize"
        Me.chkTinyOnRandom.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.chkTinyOnRandom.UseVisualStyleBackColor = True
        '
        'txtImageHeight
        '
        Me.txtImageHeight.Location = New System.Drawing.Point(200, 101)
        Me.txtImageHeight.Name = "txtImageHeight"
        Me.txtImageHeight.Size = New System.Drawing.Size(52, 20)
        Me.txtImageHeight.TabIndex = 33
        Me.txtImageHeight.Text = "130"
        Me.txtImageHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtImageWidth
        '
        Me.txtImageWidth.Location = New System.Drawing.Point(82, 98)
        Me.txtImageWidth.Name = "txtImageWidth"
        Me.txtImageWidth.Size = New System.Drawing.Size(52, 20)
        Me.txtImageWidth.TabIndex = 32
        Me.txtImageWidth.Text = "130"
        Me.txtImageWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(156, 101)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Height"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(41, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Width"
        '
        'btnCustom
        '
        Me.btnCustom.Location = New System.Drawing.Point(224, 22)
        Me.btnCustom.Name = "btnCustom"
        Me.btnCustom.Size = New System.Drawing.Size(50, 50)
        Me.btnCustom.TabIndex = 28
        Me.btnCustom.Text = "Custom"
        Me.btnCustom.UseVisualStyleBackColor = True
        '
        'btnPostcard
        '
        Me.btnPostcard.Location = New System.Drawing.Point(119, 22)
        Me.btnPostcard.Name = "btnPostcard"
        Me.btnPostcard.Size = New System.Drawing.Size(75, 50)
        Me.btnPostcard.TabIndex = 27
        Me.btnPostcard.Text = "Postcard"
        Me.btnPostcard.UseVisualStyleBackColor = True
        '
        'btnTiny
        '
        Me.btnTiny.Location = New System.Drawing.Point(44, 22)
        Me.btnTiny.Name = "btnTiny"
        Me.btnTiny.Size = New System.Drawing.Size(45, 37)
        Me.btnTiny.TabIndex = 26
        Me.btnTiny.Text = "Tiny"
        Me.btnTiny.UseVisualStyleBackColor = True
        '
        'grpOptions
        '
        Me.grpOptions.BackColor = System.Drawing.SystemColors.ControlDark
        Me.grpOptions.Controls.Add(Me.btnApply)
        Me.grpOptions.Controls.Add(Me.btnReset)
        Me.grpOptions.Controls.Add(Me.TextBox1)
        Me.grpOptions.Controls.Add(Me.txtLnEps)
        Me.grpOptions.Controls.Add(Me.Label19)
        Me.grpOptions.Controls.Add(Me.chkPolar)
        Me.grpOptions.Controls.Add(Me.txtZdMaxMod)
        Me.grpOptions.Controls.Add(Me.Label18)
        Me.grpOptions.Controls.Add(Me.txtZZdMaxMod)
        Me.grpOptions.Controls.Add(Me.Label17)
        Me.grpOptions.Controls.Add(Me.txtZnMinMod)
        Me.grpOptions.Controls.Add(Me.Label16)
        Me.grpOptions.Controls.Add(Me.txtZnMaxMod)
        Me.grpOptions.Controls.Add(Me.Label15)
        Me.grpOptions.Controls.Add(Me.txtZZnMaxMod)
        Me.grpOptions.Controls.Add(Me.Label8)
        Me.grpOptions.Location = New System.Drawing.Point(409, 4)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(225, 403)
        Me.grpOptions.TabIndex = 62
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "OPTIONS"
        Me.grpOptions.Visible = False
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(138, 364)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 36)
        Me.btnApply.TabIndex = 15
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(6, 362)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 35)
        Me.btnReset.TabIndex = 14
        Me.btnReset.Text = "Reset Defaults"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(19, 264)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(194, 35)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Text = "Decrease to improve approximation of G(Z)"
        '
        'txtLnEps
        '
        Me.txtLnEps.Location = New System.Drawing.Point(81, 238)
        Me.txtLnEps.Name = "txtLnEps"
        Me.txtLnEps.Size = New System.Drawing.Size(29, 20)
        Me.txtLnEps.TabIndex = 12
        Me.txtLnEps.Text = "-12"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(16, 241)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(59, 13)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Ln(Epsilon)"
        '
        'chkPolar
        '
        Me.chkPolar.AutoSize = True
        Me.chkPolar.Checked = True
        Me.chkPolar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPolar.Location = New System.Drawing.Point(19, 332)
        Me.chkPolar.Name = "chkPolar"
        Me.chkPolar.Size = New System.Drawing.Size(146, 17)
        Me.chkPolar.TabIndex = 10
        Me.chkPolar.Text = "Display Polar Coordinates"
        Me.chkPolar.UseVisualStyleBackColor = True
        '
        'txtZdMaxMod
        '
        Me.txtZdMaxMod.Location = New System.Drawing.Point(119, 184)
        Me.txtZdMaxMod.Name = "txtZdMaxMod"
        Me.txtZdMaxMod.Size = New System.Drawing.Size(100, 20)
        Me.txtZdMaxMod.TabIndex = 9
        Me.txtZdMaxMod.Text = "20"
        Me.txtZdMaxMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 187)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "B1 Maximum Modulus"
        '
        'txtZZdMaxMod
        '
        Me.txtZZdMaxMod.Location = New System.Drawing.Point(119, 145)
        Me.txtZZdMaxMod.Name = "txtZZdMaxMod"
        Me.txtZZdMaxMod.Size = New System.Drawing.Size(100, 20)
        Me.txtZZdMaxMod.TabIndex = 7
        Me.txtZZdMaxMod.Text = "20"
        Me.txtZZdMaxMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 148)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 13)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "B2 Maximum Modulus"
        '
        'txtZnMinMod
        '
        Me.txtZnMinMod.Location = New System.Drawing.Point(119, 110)
        Me.txtZnMinMod.Name = "txtZnMinMod"
        Me.txtZnMinMod.Size = New System.Drawing.Size(100, 20)
        Me.txtZnMinMod.TabIndex = 5
        Me.txtZnMinMod.Text = "1.001"
        Me.txtZnMinMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 110)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "A1 Minimum Modulus"
        '
        'txtZnMaxMod
        '
        Me.txtZnMaxMod.Location = New System.Drawing.Point(119, 76)
        Me.txtZnMaxMod.Name = "txtZnMaxMod"
        Me.txtZnMaxMod.Size = New System.Drawing.Size(100, 20)
        Me.txtZnMaxMod.TabIndex = 3
        Me.txtZnMaxMod.Text = "2"
        Me.txtZnMaxMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 76)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "A1 Maximum Modulus"
        '
        'txtZZnMaxMod
        '
        Me.txtZZnMaxMod.Location = New System.Drawing.Point(119, 39)
        Me.txtZZnMaxMod.Name = "txtZZnMaxMod"
        Me.txtZZnMaxMod.Size = New System.Drawing.Size(100, 20)
        Me.txtZZnMaxMod.TabIndex = 1
        Me.txtZZnMaxMod.Text = "20"
        Me.txtZZnMaxMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "A2 Maximum Modulus"
        '
        'GplotForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(634, 526)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.grpImageSize)
        Me.Controls.Add(Me.grpQuickSet)
        Me.Controls.Add(Me.grpFunction)
        Me.Controls.Add(Me.btnShowFixedPlot)
        Me.Controls.Add(Me.mnuMain)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "GplotForm"
        Me.Text = "Gplot"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.grpFunction.ResumeLayout(False)
        Me.grpFunction.PerformLayout()
        Me.grpQuickSet.ResumeLayout(False)
        Me.grpQuickSet.PerformLayout()
        CType(Me.picQuickSetZZd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuickSetZd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuickSetZZn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQuickSetZn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImageSize.ResumeLayout(False)
        Me.grpImageSize.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRandomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrHeartBeat As Timer
    Friend WithEvents tsmOpen As ToolStripMenuItem
    Friend WithEvents tsmSave As ToolStripMenuItem
    Friend WithEvents ofdLoadFunction As OpenFileDialog
    Friend WithEvents sfdSaveImageAndFunction As SaveFileDialog
    Friend WithEvents mnuLastF As ToolStripMenuItem
    Friend WithEvents btnShowFixedPlot As Button
    Friend WithEvents grpFunction As GroupBox
    Friend WithEvents txtHeight As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCenter As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtZd As TextBox
    Friend WithEvents txtZZd As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtZn As TextBox
    Friend WithEvents txtZZn As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents grpQuickSet As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents picQuickSetZZd As PictureBox
    Friend WithEvents picQuickSetZd As PictureBox
    Friend WithEvents picQuickSetZZn As PictureBox
    Friend WithEvents picQuickSetZn As PictureBox
    Friend WithEvents grpImageSize As GroupBox
    Friend WithEvents chkTinyOnRandom As CheckBox
    Friend WithEvents txtImageHeight As TextBox
    Friend WithEvents txtImageWidth As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents btnCustom As Button
    Friend WithEvents btnPostcard As Button
    Friend WithEvents btnTiny As Button
    Friend WithEvents grpOptions As GroupBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents txtLnEps As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents chkPolar As CheckBox
    Friend WithEvents txtZdMaxMod As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtZZdMaxMod As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtZnMinMod As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtZnMaxMod As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtZZnMaxMod As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents btnApply As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents mnuOptions As ToolStripMenuItem
End Class
