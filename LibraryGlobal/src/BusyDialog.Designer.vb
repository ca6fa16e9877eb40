<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BusyDialog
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
        Me.PictureBusy = New System.Windows.Forms.PictureBox()
        Me.LabelInfoMsg = New System.Windows.Forms.Label()
        CType(Me.PictureBusy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBusy
        '
        Me.PictureBusy.Location = New System.Drawing.Point(12, 12)
        Me.PictureBusy.Name = "PictureBusy"
        Me.PictureBusy.Size = New System.Drawing.Size(48, 48)
        Me.PictureBusy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBusy.TabIndex = 0
        Me.PictureBusy.TabStop = False
        '
        'LabelInfoMsg
        '
        Me.LabelInfoMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoMsg.AutoEllipsis = True
        Me.LabelInfoMsg.Location = New System.Drawing.Point(72, 12)
        Me.LabelInfoMsg.Name = "LabelInfoMsg"
        Me.LabelInfoMsg.Size = New System.Drawing.Size(300, 48)
        Me.LabelInfoMsg.TabIndex = 1
        Me.LabelInfoMsg.Text = "Traitement en cours, veuillez patienter..."
        Me.LabelInfoMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BusyDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 72)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelInfoMsg)
        Me.Controls.Add(Me.PictureBusy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BusyDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Traitement en cours"
        CType(Me.PictureBusy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBusy As System.Windows.Forms.PictureBox
    Public WithEvents LabelInfoMsg As System.Windows.Forms.Label

End Class
