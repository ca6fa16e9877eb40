<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExternalLinkDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExternalLinkDialog))
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelDate = New System.Windows.Forms.Label()
        Me.ButtonSelectData = New System.Windows.Forms.Button()
        Me.TextBoxParameters = New System.Windows.Forms.TextBox()
        Me.SelectButtonFile = New System.Windows.Forms.RadioButton()
        Me.SelectButtonWeb = New System.Windows.Forms.RadioButton()
        Me.SelectButtonProgram = New System.Windows.Forms.RadioButton()
        Me.SelectButtonEmail = New System.Windows.Forms.RadioButton()
        Me.SelectButtonUndefined = New System.Windows.Forms.RadioButton()
        Me.TextBoxLink = New System.Windows.Forms.TextBox()
        Me.TextNotes = New System.Windows.Forms.TextBox()
        Me.SelectButtonFolder = New System.Windows.Forms.RadioButton()
        Me.SelectButtonImage = New System.Windows.Forms.RadioButton()
        Me.SelectButtonImageWeb = New System.Windows.Forms.RadioButton()
        Me.TextBoxCategory = New System.Windows.Forms.TextBox()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelLink = New System.Windows.Forms.Label()
        Me.LabelParameters = New System.Windows.Forms.Label()
        Me.LabelType = New System.Windows.Forms.Label()
        Me.LabelCategory = New System.Windows.Forms.Label()
        Me.ToolBarNotes = New System.Windows.Forms.ToolStrip()
        Me.ToolNotesLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolNotesDate = New System.Windows.Forms.ToolStripButton()
        Me.ToolNotesFile = New System.Windows.Forms.ToolStripButton()
        Me.LayoutCommand.SuspendLayout()
        Me.ToolBarNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valide et ferme la fenêtre")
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
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre sans prise en compte des informations")
        '
        'LabelDate
        '
        Me.LabelDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelDate.AutoSize = True
        Me.LabelDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDate.Location = New System.Drawing.Point(10, 321)
        Me.LabelDate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelDate.Name = "LabelDate"
        Me.LabelDate.Size = New System.Drawing.Size(16, 13)
        Me.LabelDate.TabIndex = 113
        Me.LabelDate.Text = "..."
        Me.ToolTipLanguage.SetToolTip(Me.LabelDate, "Date de dernière mofication ou de création")
        '
        'ButtonSelectData
        '
        Me.ButtonSelectData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectData.AutoSize = True
        Me.ButtonSelectData.FlatAppearance.BorderSize = 0
        Me.ButtonSelectData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectData.Image = CType(resources.GetObject("ButtonSelectData.Image"), System.Drawing.Image)
        Me.ButtonSelectData.Location = New System.Drawing.Point(403, 163)
        Me.ButtonSelectData.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonSelectData.Name = "ButtonSelectData"
        Me.ButtonSelectData.Size = New System.Drawing.Size(22, 22)
        Me.ButtonSelectData.TabIndex = 112
        Me.ToolTipLanguage.SetToolTip(Me.ButtonSelectData, "Sélection d'un fichier ou d'un répertoire...")
        Me.ButtonSelectData.UseVisualStyleBackColor = True
        '
        'TextBoxParameters
        '
        Me.TextBoxParameters.Enabled = False
        Me.TextBoxParameters.Location = New System.Drawing.Point(10, 203)
        Me.TextBoxParameters.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxParameters.Name = "TextBoxParameters"
        Me.TextBoxParameters.Size = New System.Drawing.Size(392, 20)
        Me.TextBoxParameters.TabIndex = 113
        Me.ToolTipLanguage.SetToolTip(Me.TextBoxParameters, "A priori utile pour un exécutable ou un lien web")
        '
        'SelectButtonFile
        '
        Me.SelectButtonFile.AutoSize = True
        Me.SelectButtonFile.Checked = True
        Me.SelectButtonFile.Location = New System.Drawing.Point(31, 27)
        Me.SelectButtonFile.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonFile.Name = "SelectButtonFile"
        Me.SelectButtonFile.Size = New System.Drawing.Size(56, 17)
        Me.SelectButtonFile.TabIndex = 104
        Me.SelectButtonFile.TabStop = True
        Me.SelectButtonFile.Text = "Fichier"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonFile, "Désignation d'un fichier en accès local")
        Me.SelectButtonFile.UseVisualStyleBackColor = True
        '
        'SelectButtonWeb
        '
        Me.SelectButtonWeb.AutoSize = True
        Me.SelectButtonWeb.Location = New System.Drawing.Point(159, 27)
        Me.SelectButtonWeb.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonWeb.Name = "SelectButtonWeb"
        Me.SelectButtonWeb.Size = New System.Drawing.Size(79, 17)
        Me.SelectButtonWeb.TabIndex = 105
        Me.SelectButtonWeb.Text = "Web (URL)"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonWeb, "Désignation d'un site Web ou d'un document Internet")
        Me.SelectButtonWeb.UseVisualStyleBackColor = True
        '
        'SelectButtonProgram
        '
        Me.SelectButtonProgram.AutoSize = True
        Me.SelectButtonProgram.Location = New System.Drawing.Point(278, 27)
        Me.SelectButtonProgram.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonProgram.Name = "SelectButtonProgram"
        Me.SelectButtonProgram.Size = New System.Drawing.Size(138, 17)
        Me.SelectButtonProgram.TabIndex = 109
        Me.SelectButtonProgram.Text = "Application (exécutable)"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonProgram, "Désignation d'un fichier local et exécutable")
        Me.SelectButtonProgram.UseVisualStyleBackColor = True
        '
        'SelectButtonEmail
        '
        Me.SelectButtonEmail.AutoSize = True
        Me.SelectButtonEmail.Location = New System.Drawing.Point(159, 71)
        Me.SelectButtonEmail.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonEmail.Name = "SelectButtonEmail"
        Me.SelectButtonEmail.Size = New System.Drawing.Size(50, 17)
        Me.SelectButtonEmail.TabIndex = 107
        Me.SelectButtonEmail.Text = "Email"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonEmail, "Adresse de messagerie")
        Me.SelectButtonEmail.UseVisualStyleBackColor = True
        '
        'SelectButtonUndefined
        '
        Me.SelectButtonUndefined.AutoSize = True
        Me.SelectButtonUndefined.Location = New System.Drawing.Point(278, 49)
        Me.SelectButtonUndefined.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonUndefined.Name = "SelectButtonUndefined"
        Me.SelectButtonUndefined.Size = New System.Drawing.Size(59, 17)
        Me.SelectButtonUndefined.TabIndex = 108
        Me.SelectButtonUndefined.Text = "Indéfini"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonUndefined, "Sans définition particulière")
        Me.SelectButtonUndefined.UseVisualStyleBackColor = True
        '
        'TextBoxLink
        '
        Me.TextBoxLink.Location = New System.Drawing.Point(10, 163)
        Me.TextBoxLink.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxLink.Name = "TextBoxLink"
        Me.TextBoxLink.Size = New System.Drawing.Size(393, 20)
        Me.TextBoxLink.TabIndex = 111
        Me.ToolTipLanguage.SetToolTip(Me.TextBoxLink, "Chemin du lien eterne au logiciel")
        '
        'TextNotes
        '
        Me.TextNotes.Location = New System.Drawing.Point(10, 250)
        Me.TextNotes.Margin = New System.Windows.Forms.Padding(2)
        Me.TextNotes.Multiline = True
        Me.TextNotes.Name = "TextNotes"
        Me.TextNotes.Size = New System.Drawing.Size(392, 48)
        Me.TextNotes.TabIndex = 114
        Me.ToolTipLanguage.SetToolTip(Me.TextNotes, "Des informations de desctiption du lien")
        '
        'SelectButtonFolder
        '
        Me.SelectButtonFolder.AutoSize = True
        Me.SelectButtonFolder.Location = New System.Drawing.Point(31, 71)
        Me.SelectButtonFolder.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonFolder.Name = "SelectButtonFolder"
        Me.SelectButtonFolder.Size = New System.Drawing.Size(74, 17)
        Me.SelectButtonFolder.TabIndex = 106
        Me.SelectButtonFolder.Text = "Répertoire"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonFolder, "Répertoire en accès local")
        Me.SelectButtonFolder.UseVisualStyleBackColor = True
        '
        'SelectButtonImage
        '
        Me.SelectButtonImage.AutoSize = True
        Me.SelectButtonImage.Location = New System.Drawing.Point(31, 49)
        Me.SelectButtonImage.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonImage.Name = "SelectButtonImage"
        Me.SelectButtonImage.Size = New System.Drawing.Size(91, 17)
        Me.SelectButtonImage.TabIndex = 119
        Me.SelectButtonImage.Text = "Image (fichier)"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonImage, "Image en accès local")
        Me.SelectButtonImage.UseVisualStyleBackColor = True
        '
        'SelectButtonImageWeb
        '
        Me.SelectButtonImageWeb.AutoSize = True
        Me.SelectButtonImageWeb.Location = New System.Drawing.Point(159, 49)
        Me.SelectButtonImageWeb.Margin = New System.Windows.Forms.Padding(2)
        Me.SelectButtonImageWeb.Name = "SelectButtonImageWeb"
        Me.SelectButtonImageWeb.Size = New System.Drawing.Size(85, 17)
        Me.SelectButtonImageWeb.TabIndex = 120
        Me.SelectButtonImageWeb.Text = "Image (URL)"
        Me.ToolTipLanguage.SetToolTip(Me.SelectButtonImageWeb, "Désignation d'une image accessible via Internet")
        Me.SelectButtonImageWeb.UseVisualStyleBackColor = True
        '
        'TextBoxCategory
        '
        Me.TextBoxCategory.Location = New System.Drawing.Point(12, 120)
        Me.TextBoxCategory.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxCategory.Name = "TextBoxCategory"
        Me.TextBoxCategory.Size = New System.Drawing.Size(223, 20)
        Me.TextBoxCategory.TabIndex = 110
        Me.ToolTipLanguage.SetToolTip(Me.TextBoxCategory, "Chemin du lien eterne au logiciel")
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(234, 309)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 103
        '
        'LabelLink
        '
        Me.LabelLink.AutoSize = True
        Me.LabelLink.Location = New System.Drawing.Point(10, 145)
        Me.LabelLink.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelLink.Name = "LabelLink"
        Me.LabelLink.Size = New System.Drawing.Size(71, 13)
        Me.LabelLink.TabIndex = 110
        Me.LabelLink.Text = "Lien externe :"
        '
        'LabelParameters
        '
        Me.LabelParameters.AutoSize = True
        Me.LabelParameters.Location = New System.Drawing.Point(10, 185)
        Me.LabelParameters.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelParameters.Name = "LabelParameters"
        Me.LabelParameters.Size = New System.Drawing.Size(72, 13)
        Me.LabelParameters.TabIndex = 116
        Me.LabelParameters.Text = "Paramêtre(s) :"
        '
        'LabelType
        '
        Me.LabelType.AutoSize = True
        Me.LabelType.Location = New System.Drawing.Point(10, 7)
        Me.LabelType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelType.Name = "LabelType"
        Me.LabelType.Size = New System.Drawing.Size(71, 13)
        Me.LabelType.TabIndex = 118
        Me.LabelType.Text = "Type du lien :"
        '
        'LabelCategory
        '
        Me.LabelCategory.AutoSize = True
        Me.LabelCategory.Location = New System.Drawing.Point(10, 104)
        Me.LabelCategory.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelCategory.Name = "LabelCategory"
        Me.LabelCategory.Size = New System.Drawing.Size(58, 13)
        Me.LabelCategory.TabIndex = 121
        Me.LabelCategory.Text = "Catégorie :"
        '
        'ToolBarNotes
        '
        Me.ToolBarNotes.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBarNotes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarNotes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolNotesLabel, Me.ToolNotesDate, Me.ToolNotesFile})
        Me.ToolBarNotes.Location = New System.Drawing.Point(10, 223)
        Me.ToolBarNotes.Name = "ToolBarNotes"
        Me.ToolBarNotes.Size = New System.Drawing.Size(138, 25)
        Me.ToolBarNotes.TabIndex = 123
        '
        'ToolNotesLabel
        '
        Me.ToolNotesLabel.Name = "ToolNotesLabel"
        Me.ToolNotesLabel.Size = New System.Drawing.Size(89, 22)
        Me.ToolNotesLabel.Text = "Quelques notes"
        '
        'ToolNotesDate
        '
        Me.ToolNotesDate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolNotesDate.Image = CType(resources.GetObject("ToolNotesDate.Image"), System.Drawing.Image)
        Me.ToolNotesDate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolNotesDate.Name = "ToolNotesDate"
        Me.ToolNotesDate.Size = New System.Drawing.Size(23, 22)
        Me.ToolNotesDate.ToolTipText = "Insérer la date et l'heure"
        '
        'ToolNotesFile
        '
        Me.ToolNotesFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolNotesFile.Image = CType(resources.GetObject("ToolNotesFile.Image"), System.Drawing.Image)
        Me.ToolNotesFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolNotesFile.Name = "ToolNotesFile"
        Me.ToolNotesFile.Size = New System.Drawing.Size(23, 22)
        Me.ToolNotesFile.ToolTipText = "Insérer le contenu d'un fichier texte..."
        '
        'ExternalLinkDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 350)
        Me.Controls.Add(Me.TextBoxCategory)
        Me.Controls.Add(Me.ToolBarNotes)
        Me.Controls.Add(Me.LabelCategory)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.SelectButtonImageWeb)
        Me.Controls.Add(Me.SelectButtonImage)
        Me.Controls.Add(Me.LabelType)
        Me.Controls.Add(Me.TextBoxParameters)
        Me.Controls.Add(Me.LabelParameters)
        Me.Controls.Add(Me.SelectButtonFolder)
        Me.Controls.Add(Me.ButtonSelectData)
        Me.Controls.Add(Me.LabelDate)
        Me.Controls.Add(Me.TextNotes)
        Me.Controls.Add(Me.LabelLink)
        Me.Controls.Add(Me.TextBoxLink)
        Me.Controls.Add(Me.SelectButtonUndefined)
        Me.Controls.Add(Me.SelectButtonEmail)
        Me.Controls.Add(Me.SelectButtonProgram)
        Me.Controls.Add(Me.SelectButtonWeb)
        Me.Controls.Add(Me.SelectButtonFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExternalLinkDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lien externe"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ToolBarNotes.ResumeLayout(False)
        Me.ToolBarNotes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SelectButtonFile As System.Windows.Forms.RadioButton
    Friend WithEvents SelectButtonWeb As System.Windows.Forms.RadioButton
    Friend WithEvents SelectButtonProgram As System.Windows.Forms.RadioButton
    Friend WithEvents SelectButtonEmail As System.Windows.Forms.RadioButton
    Friend WithEvents SelectButtonUndefined As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxLink As System.Windows.Forms.TextBox
    Friend WithEvents LabelLink As System.Windows.Forms.Label
    Friend WithEvents TextNotes As System.Windows.Forms.TextBox
    Friend WithEvents LabelDate As System.Windows.Forms.Label
    Friend WithEvents ButtonSelectData As System.Windows.Forms.Button
    Friend WithEvents SelectButtonFolder As System.Windows.Forms.RadioButton
    Friend WithEvents LabelParameters As System.Windows.Forms.Label
    Friend WithEvents TextBoxParameters As System.Windows.Forms.TextBox
    Friend WithEvents LabelType As System.Windows.Forms.Label
    Friend WithEvents SelectButtonImage As System.Windows.Forms.RadioButton
    Friend WithEvents SelectButtonImageWeb As System.Windows.Forms.RadioButton
    Friend WithEvents LabelCategory As System.Windows.Forms.Label
    Friend WithEvents ToolBarNotes As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolNotesLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolNotesDate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolNotesFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBoxCategory As System.Windows.Forms.TextBox

End Class
