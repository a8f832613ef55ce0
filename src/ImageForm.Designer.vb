<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageForm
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
        Me.picComplexImage = New System.Windows.Forms.PictureBox()
        Me.picFixed1 = New System.Windows.Forms.PictureBox()
        Me.picFixed2 = New System.Windows.Forms.PictureBox()
        Me.lblFixed1ID1 = New System.Windows.Forms.Label()
        Me.lblFixed2ID1 = New System.Windows.Forms.Label()
        Me.lblFixed1ID2 = New System.Windows.Forms.Label()
        Me.lblFixed2ID2 = New System.Windows.Forms.Label()
        Me.lblFixed1M = New System.Windows.Forms.Label()
        Me.lblFixed2M = New System.Windows.Forms.Label()
        Me.lblFixed1NCycle = New System.Windows.Forms.Label()
        Me.lblFixed2NCycle = New System.Windows.Forms.Label()
        Me.lblImageData1 = New System.Windows.Forms.Label()
        Me.lblImageData2 = New System.Windows.Forms.Label()
        CType(Me.picComplexImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFixed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFixed2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picComplexImage
        '
        Me.picComplexImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picComplexImage.ErrorImage = Nothing
        Me.picComplexImage.Location = New System.Drawing.Point(137, 38)
        Me.picComplexImage.Name = "picComplexImage"
        Me.picComplexImage.Size = New System.Drawing.Size(130, 130)
        Me.picComplexImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picComplexImage.TabIndex = 1
        Me.picComplexImage.TabStop = False
        '
        'picFixed1
        '
        Me.picFixed1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFixed1.Location = New System.Drawing.Point(12, 38)
        Me.picFixed1.Name = "picFixed1"
        Me.picFixed1.Size = New System.Drawing.Size(25, 400)
        Me.picFixed1.TabIndex = 2
        Me.picFixed1.TabStop = False
        '
        'picFixed2
        '
        Me.picFixed2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFixed2.Location = New System.Drawing.Point(59, 38)
        Me.picFixed2.Name = "picFixed2"
        Me.picFixed2.Size = New System.Drawing.Size(25, 400)
        Me.picFixed2.TabIndex = 3
        Me.picFixed2.TabStop = False
        '
        'lblFixed1ID1
        '
        Me.lblFixed1ID1.AutoSize = True
        Me.lblFixed1ID1.Location = New System.Drawing.Point(9, 9)
        Me.lblFixed1ID1.Name = "lblFixed1ID1"
        Me.lblFixed1ID1.Size = New System.Drawing.Size(32, 13)
        Me.lblFixed1ID1.TabIndex = 4
        Me.lblFixed1ID1.Text = "Fixed"
        Me.lblFixed1ID1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixed2ID1
        '
        Me.lblFixed2ID1.AutoSize = True
        Me.lblFixed2ID1.Location = New System.Drawing.Point(56, 9)
        Me.lblFixed2ID1.Name = "lblFixed2ID1"
        Me.lblFixed2ID1.Size = New System.Drawing.Size(32, 13)
        Me.lblFixed2ID1.TabIndex = 5
        Me.lblFixed2ID1.Text = "Fixed"
        Me.lblFixed2ID1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixed1ID2
        '
        Me.lblFixed1ID2.AutoSize = True
        Me.lblFixed1ID2.Location = New System.Drawing.Point(9, 22)
        Me.lblFixed1ID2.Name = "lblFixed1ID2"
        Me.lblFixed1ID2.Size = New System.Drawing.Size(30, 13)
        Me.lblFixed1ID2.TabIndex = 6
        Me.lblFixed1ID2.Text = "point"
        Me.lblFixed1ID2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixed2ID2
        '
        Me.lblFixed2ID2.AutoSize = True
        Me.lblFixed2ID2.Location = New System.Drawing.Point(56, 22)
        Me.lblFixed2ID2.Name = "lblFixed2ID2"
        Me.lblFixed2ID2.Size = New System.Drawing.Size(32, 13)
        Me.lblFixed2ID2.TabIndex = 7
        Me.lblFixed2ID2.Text = "cycle"
        Me.lblFixed2ID2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixed1M
        '
        Me.lblFixed1M.AutoSize = True
        Me.lblFixed1M.Location = New System.Drawing.Point(9, 441)
        Me.lblFixed1M.Name = "lblFixed1M"
        Me.lblFixed1M.Size = New System.Drawing.Size(28, 13)
        Me.lblFixed1M.TabIndex = 8
        Me.lblFixed1M.Text = "0.96"
        Me.lblFixed1M.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixed2M
        '
        Me.lblFixed2M.AutoSize = True
        Me.lblFixed2M.Location = New System.Drawing.Point(56, 441)
        Me.lblFixed2M.Name = "lblFixed2M"
        Me.lblFixed2M.Size = New System.Drawing.Size(28, 13)
        Me.lblFixed2M.TabIndex = 9
        Me.lblFixed2M.Text = "0.62"
        Me.lblFixed2M.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixed1NCycle
        '
        Me.lblFixed1NCycle.Location = New System.Drawing.Point(12, 455)
        Me.lblFixed1NCycle.Name = "lblFixed1NCycle"
        Me.lblFixed1NCycle.Size = New System.Drawing.Size(25, 15)
        Me.lblFixed1NCycle.TabIndex = 10
        Me.lblFixed1NCycle.Text = "8"
        Me.lblFixed1NCycle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFixed2NCycle
        '
        Me.lblFixed2NCycle.Location = New System.Drawing.Point(56, 455)
        Me.lblFixed2NCycle.Name = "lblFixed2NCycle"
        Me.lblFixed2NCycle.Size = New System.Drawing.Size(25, 15)
        Me.lblFixed2NCycle.TabIndex = 11
        Me.lblFixed2NCycle.Text = "154"
        Me.lblFixed2NCycle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblImageData1
        '
        Me.lblImageData1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblImageData1.AutoEllipsis = True
        Me.lblImageData1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImageData1.Location = New System.Drawing.Point(1, 474)
        Me.lblImageData1.Name = "lblImageData1"
        Me.lblImageData1.Size = New System.Drawing.Size(135, 23)
        Me.lblImageData1.TabIndex = 12
        '
        'lblImageData2
        '
        Me.lblImageData2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblImageData2.AutoEllipsis = True
        Me.lblImageData2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImageData2.Location = New System.Drawing.Point(146, 474)
        Me.lblImageData2.Name = "lblImageData2"
        Me.lblImageData2.Size = New System.Drawing.Size(135, 23)
        Me.lblImageData2.TabIndex = 13
        '
        'ImageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 498)
        Me.Controls.Add(Me.lblImageData2)
        Me.Controls.Add(Me.lblImageData1)
        Me.Controls.Add(Me.lblFixed2NCycle)
        Me.Controls.Add(Me.lblFixed1NCycle)
        Me.Controls.Add(Me.lblFixed2M)
        Me.Controls.Add(Me.lblFixed1M)
        Me.Controls.Add(Me.lblFixed2ID2)
        Me.Controls.Add(Me.lblFixed1ID2)
        Me.Controls.Add(Me.lblFixed2ID1)
        Me.Controls.Add(Me.lblFixed1ID1)
        Me.Controls.Add(Me.picFixed2)
        Me.Controls.Add(Me.picFixed1)
        Me.Controls.Add(Me.picComplexImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "ImageForm"
        Me.Text = "Graph of G(Z)"
        CType(Me.picComplexImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFixed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFixed2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picComplexImage As System.Windows.Forms.PictureBox
    Friend WithEvents picFixed1 As System.Windows.Forms.PictureBox
    Friend WithEvents picFixed2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFixed1ID1 As System.Windows.Forms.Label
    Friend WithEvents lblFixed2ID1 As System.Windows.Forms.Label
    Friend WithEvents lblFixed1ID2 As System.Windows.Forms.Label
    Friend WithEvents lblFixed2ID2 As System.Windows.Forms.Label
    Friend WithEvents lblFixed1M As System.Windows.Forms.Label
    Friend WithEvents lblFixed2M As System.Windows.Forms.Label
    Friend WithEvents lblFixed1NCycle As System.Windows.Forms.Label
    Friend WithEvents lblFixed2NCycle As System.Windows.Forms.Label
    Friend WithEvents lblImageData1 As System.Windows.Forms.Label
    Friend WithEvents lblImageData2 As System.Windows.Forms.Label
End Class
