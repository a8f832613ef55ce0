<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FixedPointForm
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
        Me.PicFixedPlot = New System.Windows.Forms.PictureBox()
        CType(Me.PicFixedPlot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicFixedPlot
        '
        Me.PicFixedPlot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFixedPlot.Location = New System.Drawing.Point(12, 12)
        Me.PicFixedPlot.Name = "PicFixedPlot"
        Me.PicFixedPlot.Size = New System.Drawing.Size(400, 400)
        Me.PicFixedPlot.TabIndex = 0
        Me.PicFixedPlot.TabStop = False
        '
        'FixedPointForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 424)
        Me.Controls.Add(Me.PicFixedPlot)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "FixedPointForm"
        Me.Text = "Fixed Cycles"
        CType(Me.PicFixedPlot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PicFixedPlot As System.Windows.Forms.PictureBox
End Class
