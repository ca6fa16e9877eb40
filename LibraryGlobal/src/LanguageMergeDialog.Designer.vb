<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LanguageMergeDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LanguageMergeDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DatabaseMergeFileLabel = New System.Windows.Forms.Label()
        Me.DatabaseMergeFileText = New System.Windows.Forms.TextBox()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.DatabaseMergeFileButton = New System.Windows.Forms.Button()
        Me.LabelVersionNumber = New System.Windows.Forms.Label()
        Me.LabelDateChanged = New System.Windows.Forms.Label()
        Me.CheckBoxCountLabel = New System.Windows.Forms.CheckBox()
        Me.DatabaseMergeOption = New System.Windows.Forms.GroupBox()
        Me.CheckRecentMergeAll = New System.Windows.Forms.RadioButton()
        Me.CheckMergeAll = New System.Windows.Forms.RadioButton()
        Me.LabelCountAllValue = New System.Windows.Forms.Label()
        Me.LabelCountCountry = New System.Windows.Forms.Label()
        Me.LabelCountCountryValue = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.CheckReplaceTitleDescription = New System.Windows.Forms.CheckBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleInfoFile = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LayoutCommand.SuspendLayout()
        Me.DatabaseMergeOption.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(232, 317)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 3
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
        Me.OK_Button.Text = "Fusionner"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valide les choix et réalise la fusion")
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
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre et annule l'opération")
        '
        'DatabaseMergeFileLabel
        '
        Me.DatabaseMergeFileLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeFileLabel.AutoEllipsis = True
        Me.DatabaseMergeFileLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DatabaseMergeFileLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.DatabaseMergeFileLabel.Location = New System.Drawing.Point(18, 13)
        Me.DatabaseMergeFileLabel.Name = "DatabaseMergeFileLabel"
        Me.DatabaseMergeFileLabel.Size = New System.Drawing.Size(402, 20)
        Me.DatabaseMergeFileLabel.TabIndex = 27
        Me.DatabaseMergeFileLabel.Text = "Fichier source de la base de Labels et Messages à fusionner :"
        Me.DatabaseMergeFileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatabaseMergeFileText
        '
        Me.DatabaseMergeFileText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeFileText.Location = New System.Drawing.Point(28, 37)
        Me.DatabaseMergeFileText.Name = "DatabaseMergeFileText"
        Me.DatabaseMergeFileText.ReadOnly = True
        Me.DatabaseMergeFileText.Size = New System.Drawing.Size(361, 20)
        Me.DatabaseMergeFileText.TabIndex = 29
        Me.ToolTipLanguage.SetToolTip(Me.DatabaseMergeFileText, "Chemin et nom complet de la base à importer pour la fusion")
        '
        'DatabaseMergeFileButton
        '
        Me.DatabaseMergeFileButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeFileButton.AutoSize = True
        Me.DatabaseMergeFileButton.FlatAppearance.BorderSize = 0
        Me.DatabaseMergeFileButton.Image = My.Resources.Resources.databaseMerge
        Me.DatabaseMergeFileButton.Location = New System.Drawing.Point(395, 35)
        Me.DatabaseMergeFileButton.Name = "DatabaseMergeFileButton"
        Me.DatabaseMergeFileButton.Size = New System.Drawing.Size(25, 24)
        Me.DatabaseMergeFileButton.TabIndex = 30
        Me.ToolTipLanguage.SetToolTip(Me.DatabaseMergeFileButton, "Ouvre une fenêtre de sélection de la base à importer")
        Me.DatabaseMergeFileButton.UseVisualStyleBackColor = True
        '
        'LabelVersionNumber
        '
        Me.LabelVersionNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelVersionNumber.AutoEllipsis = True
        Me.LabelVersionNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersionNumber.Location = New System.Drawing.Point(379, 62)
        Me.LabelVersionNumber.Name = "LabelVersionNumber"
        Me.LabelVersionNumber.Size = New System.Drawing.Size(41, 20)
        Me.LabelVersionNumber.TabIndex = 39
        Me.LabelVersionNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipLanguage.SetToolTip(Me.LabelVersionNumber, "Version de la base sélectionnée")
        '
        'LabelDateChanged
        '
        Me.LabelDateChanged.AutoEllipsis = True
        Me.LabelDateChanged.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDateChanged.Location = New System.Drawing.Point(295, 86)
        Me.LabelDateChanged.Name = "LabelDateChanged"
        Me.LabelDateChanged.Size = New System.Drawing.Size(120, 20)
        Me.LabelDateChanged.TabIndex = 40
        Me.LabelDateChanged.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipLanguage.SetToolTip(Me.LabelDateChanged, "Date de dernière modification")
        '
        'CheckBoxCountLabel
        '
        Me.CheckBoxCountLabel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxCountLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.CheckBoxCountLabel.Location = New System.Drawing.Point(18, 88)
        Me.CheckBoxCountLabel.Name = "CheckBoxCountLabel"
        Me.CheckBoxCountLabel.Size = New System.Drawing.Size(215, 17)
        Me.CheckBoxCountLabel.TabIndex = 41
        Me.CheckBoxCountLabel.Text = "Afficher total des labels, messages, etc. "
        Me.CheckBoxCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.CheckBoxCountLabel, "Calcul le nombre total de Labels : traitement long")
        Me.CheckBoxCountLabel.UseVisualStyleBackColor = True
        '
        'DatabaseMergeOption
        '
        Me.DatabaseMergeOption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeOption.Controls.Add(Me.CheckRecentMergeAll)
        Me.DatabaseMergeOption.Controls.Add(Me.CheckMergeAll)
        Me.DatabaseMergeOption.Location = New System.Drawing.Point(12, 166)
        Me.DatabaseMergeOption.Name = "DatabaseMergeOption"
        Me.DatabaseMergeOption.Size = New System.Drawing.Size(416, 139)
        Me.DatabaseMergeOption.TabIndex = 33
        Me.DatabaseMergeOption.TabStop = False
        Me.DatabaseMergeOption.Text = " En cas d'équivalence, c'est-à-dire un Label ou Message source avec le même Ident" & _
    "ifiant que la destination dans une même catégorie, la règle de fusion est la sui" & _
    "vante : "
        '
        'CheckRecentMergeAll
        '
        Me.CheckRecentMergeAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckRecentMergeAll.AutoEllipsis = True
        Me.CheckRecentMergeAll.Checked = True
        Me.CheckRecentMergeAll.Location = New System.Drawing.Point(16, 89)
        Me.CheckRecentMergeAll.Name = "CheckRecentMergeAll"
        Me.CheckRecentMergeAll.Size = New System.Drawing.Size(384, 42)
        Me.CheckRecentMergeAll.TabIndex = 35
        Me.CheckRecentMergeAll.TabStop = True
        Me.CheckRecentMergeAll.Text = "Remplacez les Labels/Messages existants par ceux importés, uniquement si la date d" & _
    "e modification est plus récente"
        Me.CheckRecentMergeAll.UseVisualStyleBackColor = True
        '
        'CheckMergeAll
        '
        Me.CheckMergeAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckMergeAll.AutoEllipsis = True
        Me.CheckMergeAll.Location = New System.Drawing.Point(16, 54)
        Me.CheckMergeAll.Name = "CheckMergeAll"
        Me.CheckMergeAll.Size = New System.Drawing.Size(384, 29)
        Me.CheckMergeAll.TabIndex = 34
        Me.CheckMergeAll.Text = "Remplacez tous les Labels/Messages existants par ceux importés."
        Me.CheckMergeAll.UseVisualStyleBackColor = True
        '
        'LabelCountAllValue
        '
        Me.LabelCountAllValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCountAllValue.AutoEllipsis = True
        Me.LabelCountAllValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCountAllValue.Location = New System.Drawing.Point(239, 86)
        Me.LabelCountAllValue.Name = "LabelCountAllValue"
        Me.LabelCountAllValue.Size = New System.Drawing.Size(55, 20)
        Me.LabelCountAllValue.TabIndex = 35
        Me.LabelCountAllValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelCountAllValue.Visible = False
        '
        'LabelCountCountry
        '
        Me.LabelCountCountry.AutoEllipsis = True
        Me.LabelCountCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCountCountry.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LabelCountCountry.Location = New System.Drawing.Point(18, 62)
        Me.LabelCountCountry.Name = "LabelCountCountry"
        Me.LabelCountCountry.Size = New System.Drawing.Size(215, 20)
        Me.LabelCountCountry.TabIndex = 36
        Me.LabelCountCountry.Text = "Nombre total de langues :"
        Me.LabelCountCountry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelCountCountryValue
        '
        Me.LabelCountCountryValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCountCountryValue.AutoEllipsis = True
        Me.LabelCountCountryValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCountCountryValue.Location = New System.Drawing.Point(239, 62)
        Me.LabelCountCountryValue.Name = "LabelCountCountryValue"
        Me.LabelCountCountryValue.Size = New System.Drawing.Size(55, 20)
        Me.LabelCountCountryValue.TabIndex = 37
        Me.LabelCountCountryValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoEllipsis = True
        Me.LabelVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LabelVersion.Location = New System.Drawing.Point(295, 62)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(78, 20)
        Me.LabelVersion.TabIndex = 38
        Me.LabelVersion.Text = "Version :"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckReplaceTitleDescription
        '
        Me.CheckReplaceTitleDescription.Checked = True
        Me.CheckReplaceTitleDescription.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckReplaceTitleDescription.Location = New System.Drawing.Point(12, 132)
        Me.CheckReplaceTitleDescription.Name = "CheckReplaceTitleDescription"
        Me.CheckReplaceTitleDescription.Size = New System.Drawing.Size(407, 19)
        Me.CheckReplaceTitleDescription.TabIndex = 42
        Me.CheckReplaceTitleDescription.Text = "Remplacer les Titres et Descriptions existants par ceux des Langues importées."
        Me.CheckReplaceTitleDescription.UseVisualStyleBackColor = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleInfoFile})
        Me.ShapeContainer1.Size = New System.Drawing.Size(440, 364)
        Me.ShapeContainer1.TabIndex = 43
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleInfoFile
        '
        Me.RectangleInfoFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleInfoFile.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.RectangleInfoFile.CornerRadius = 5
        Me.RectangleInfoFile.Location = New System.Drawing.Point(12, 7)
        Me.RectangleInfoFile.Name = "RectangleInfoFile"
        Me.RectangleInfoFile.Size = New System.Drawing.Size(414, 107)
        '
        'LanguageMergeDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(440, 364)
        Me.Controls.Add(Me.CheckReplaceTitleDescription)
        Me.Controls.Add(Me.CheckBoxCountLabel)
        Me.Controls.Add(Me.LabelDateChanged)
        Me.Controls.Add(Me.LabelVersionNumber)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.DatabaseMergeFileButton)
        Me.Controls.Add(Me.LabelCountCountryValue)
        Me.Controls.Add(Me.LabelCountCountry)
        Me.Controls.Add(Me.LabelCountAllValue)
        Me.Controls.Add(Me.DatabaseMergeOption)
        Me.Controls.Add(Me.DatabaseMergeFileLabel)
        Me.Controls.Add(Me.DatabaseMergeFileText)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "LanguageMergeDialog"
        Me.Text = "Fusion avec une autre base de  Labels et Messages"
        Me.LayoutCommand.ResumeLayout(False)
        Me.DatabaseMergeOption.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DatabaseMergeFileLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseMergeFileText As System.Windows.Forms.TextBox
    Friend WithEvents DatabaseMergeFileButton As System.Windows.Forms.Button
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents DatabaseMergeOption As System.Windows.Forms.GroupBox
    Friend WithEvents LabelCountAllValue As System.Windows.Forms.Label
    Friend WithEvents LabelCountCountry As System.Windows.Forms.Label
    Friend WithEvents LabelCountCountryValue As System.Windows.Forms.Label
    Friend WithEvents CheckMergeAll As System.Windows.Forms.RadioButton
    Friend WithEvents CheckRecentMergeAll As System.Windows.Forms.RadioButton
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelVersionNumber As System.Windows.Forms.Label
    Friend WithEvents LabelDateChanged As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCountLabel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckReplaceTitleDescription As System.Windows.Forms.CheckBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleInfoFile As Microsoft.VisualBasic.PowerPacks.RectangleShape

End Class
