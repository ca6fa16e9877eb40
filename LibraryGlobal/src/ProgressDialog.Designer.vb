<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressDialog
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
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.LabelSentence = New System.Windows.Forms.Label()
        Me.theProgressBar = New System.Windows.Forms.ProgressBar()
        Me.LabelProgressInfo = New System.Windows.Forms.Label()
        Me.Cancel_Button = New System.Windows.Forms.Button()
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
        'LabelCount
        '
        Me.LabelCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCount.Location = New System.Drawing.Point(72, 12)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(300, 18)
        Me.LabelCount.TabIndex = 1
        Me.LabelCount.Text = "Traitement en cours..."
        '
        'LabelSentence
        '
        Me.LabelSentence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSentence.AutoEllipsis = True
        Me.LabelSentence.Location = New System.Drawing.Point(72, 34)
        Me.LabelSentence.Name = "LabelSentence"
        Me.LabelSentence.Size = New System.Drawing.Size(300, 26)
        Me.LabelSentence.TabIndex = 2
        '
        'theProgressBar
        '
        Me.theProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.theProgressBar.Location = New System.Drawing.Point(12, 70)
        Me.theProgressBar.Name = "theProgressBar"
        Me.theProgressBar.Size = New System.Drawing.Size(310, 20)
        Me.theProgressBar.TabIndex = 3
        '
        'LabelProgressInfo
        '
        Me.LabelProgressInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelProgressInfo.Location = New System.Drawing.Point(328, 70)
        Me.LabelProgressInfo.Name = "LabelProgressInfo"
        Me.LabelProgressInfo.Size = New System.Drawing.Size(44, 20)
        Me.LabelProgressInfo.TabIndex = 4
        Me.LabelProgressInfo.Text = "0%"
        Me.LabelProgressInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.Location = New System.Drawing.Point(282, 100)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'ProgressDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 142)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.LabelProgressInfo)
        Me.Controls.Add(Me.theProgressBar)
        Me.Controls.Add(Me.LabelSentence)
        Me.Controls.Add(Me.LabelCount)
        Me.Controls.Add(Me.PictureBusy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProgressDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Progression"
        CType(Me.PictureBusy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBusy As System.Windows.Forms.PictureBox
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents LabelSentence As System.Windows.Forms.Label
    Public WithEvents theProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents LabelProgressInfo As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
