<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutlookDialog
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutlookDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutMail = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelAttachedFile = New System.Windows.Forms.Label()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.TextMessage = New System.Windows.Forms.TextBox()
        Me.TextSubject = New System.Windows.Forms.TextBox()
        Me.LabelSubject = New System.Windows.Forms.Label()
        Me.LabelTo = New System.Windows.Forms.Label()
        Me.TextTo = New System.Windows.Forms.TextBox()
        Me.ToolAttachedFile = New System.Windows.Forms.ToolStrip()
        Me.ButtonAddFile = New System.Windows.Forms.ToolStripButton()
        Me.TextAttachedFile = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LayoutCommand.SuspendLayout()
        Me.TableLayoutMail.SuspendLayout()
        Me.ToolAttachedFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(399, 252)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Enabled = False
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Envoyer"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutMail
        '
        Me.TableLayoutMail.ColumnCount = 2
        Me.TableLayoutMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.98967!))
        Me.TableLayoutMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 74.01033!))
        Me.TableLayoutMail.Controls.Add(Me.LabelAttachedFile, 0, 4)
        Me.TableLayoutMail.Controls.Add(Me.LabelMessage, 0, 3)
        Me.TableLayoutMail.Controls.Add(Me.TextMessage, 1, 3)
        Me.TableLayoutMail.Controls.Add(Me.TextSubject, 1, 2)
        Me.TableLayoutMail.Controls.Add(Me.LabelSubject, 0, 2)
        Me.TableLayoutMail.Controls.Add(Me.LabelTo, 0, 1)
        Me.TableLayoutMail.Controls.Add(Me.TextTo, 1, 1)
        Me.TableLayoutMail.Controls.Add(Me.ToolAttachedFile, 1, 4)
        Me.TableLayoutMail.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutMail.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutMail.Name = "TableLayoutMail"
        Me.TableLayoutMail.RowCount = 5
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutMail.Size = New System.Drawing.Size(602, 246)
        Me.TableLayoutMail.TabIndex = 3
        '
        'LabelAttachedFile
        '
        Me.LabelAttachedFile.AutoEllipsis = True
        Me.LabelAttachedFile.AutoSize = True
        Me.LabelAttachedFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelAttachedFile.Image = CType(resources.GetObject("LabelAttachedFile.Image"), System.Drawing.Image)
        Me.LabelAttachedFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelAttachedFile.Location = New System.Drawing.Point(3, 215)
        Me.LabelAttachedFile.Name = "LabelAttachedFile"
        Me.LabelAttachedFile.Size = New System.Drawing.Size(150, 31)
        Me.LabelAttachedFile.TabIndex = 9
        Me.LabelAttachedFile.Text = "Fichier joint :"
        Me.LabelAttachedFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMessage
        '
        Me.LabelMessage.AutoEllipsis = True
        Me.LabelMessage.AutoSize = True
        Me.LabelMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelMessage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMessage.Location = New System.Drawing.Point(3, 81)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(150, 13)
        Me.LabelMessage.TabIndex = 10
        Me.LabelMessage.Text = "Contenu du message :"
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextMessage
        '
        Me.TextMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextMessage.Location = New System.Drawing.Point(159, 84)
        Me.TextMessage.Multiline = True
        Me.TextMessage.Name = "TextMessage"
        Me.TextMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextMessage.Size = New System.Drawing.Size(440, 128)
        Me.TextMessage.TabIndex = 9
        '
        'TextSubject
        '
        Me.TextSubject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextSubject.Location = New System.Drawing.Point(159, 58)
        Me.TextSubject.Name = "TextSubject"
        Me.TextSubject.Size = New System.Drawing.Size(440, 20)
        Me.TextSubject.TabIndex = 8
        '
        'LabelSubject
        '
        Me.LabelSubject.AutoEllipsis = True
        Me.LabelSubject.AutoSize = True
        Me.LabelSubject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSubject.Image = CType(resources.GetObject("LabelSubject.Image"), System.Drawing.Image)
        Me.LabelSubject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSubject.Location = New System.Drawing.Point(3, 55)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(150, 26)
        Me.LabelSubject.TabIndex = 10
        Me.LabelSubject.Text = "Sujet :"
        Me.LabelSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTo
        '
        Me.LabelTo.AutoEllipsis = True
        Me.LabelTo.AutoSize = True
        Me.LabelTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTo.Image = CType(resources.GetObject("LabelTo.Image"), System.Drawing.Image)
        Me.LabelTo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTo.Location = New System.Drawing.Point(3, 27)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(150, 28)
        Me.LabelTo.TabIndex = 9
        Me.LabelTo.Text = "Destinataire(s) :"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextTo
        '
        Me.TextTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextTo.Location = New System.Drawing.Point(159, 30)
        Me.TextTo.Name = "TextTo"
        Me.TextTo.Size = New System.Drawing.Size(440, 20)
        Me.TextTo.TabIndex = 7
        '
        'ToolAttachedFile
        '
        Me.ToolAttachedFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolAttachedFile.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolAttachedFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonAddFile, Me.TextAttachedFile})
        Me.ToolAttachedFile.Location = New System.Drawing.Point(156, 215)
        Me.ToolAttachedFile.Name = "ToolAttachedFile"
        Me.ToolAttachedFile.Size = New System.Drawing.Size(446, 31)
        Me.ToolAttachedFile.TabIndex = 11
        '
        'ButtonAddFile
        '
        Me.ButtonAddFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAddFile.Image = CType(resources.GetObject("ButtonAddFile.Image"), System.Drawing.Image)
        Me.ButtonAddFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAddFile.Name = "ButtonAddFile"
        Me.ButtonAddFile.Size = New System.Drawing.Size(23, 28)
        Me.ButtonAddFile.ToolTipText = "Sélectionne un fichier sur le disque dur qui sera envoyé avec l'email"
        '
        'TextAttachedFile
        '
        Me.TextAttachedFile.AcceptsTab = True
        Me.TextAttachedFile.AutoToolTip = True
        Me.TextAttachedFile.Name = "TextAttachedFile"
        Me.TextAttachedFile.Size = New System.Drawing.Size(400, 31)
        '
        'OutlookDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(602, 295)
        Me.Controls.Add(Me.TableLayoutMail)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "OutlookDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Envoyer un email"
        Me.LayoutCommand.ResumeLayout(False)
        Me.TableLayoutMail.ResumeLayout(False)
        Me.TableLayoutMail.PerformLayout()
        Me.ToolAttachedFile.ResumeLayout(False)
        Me.ToolAttachedFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutMail As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextMessage As System.Windows.Forms.TextBox
    Friend WithEvents LabelTo As System.Windows.Forms.Label
    Friend WithEvents TextTo As System.Windows.Forms.TextBox
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents LabelAttachedFile As System.Windows.Forms.Label
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents TextSubject As System.Windows.Forms.TextBox
    Friend WithEvents ToolAttachedFile As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonAddFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextAttachedFile As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
End Class
