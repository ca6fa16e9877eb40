<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WordReferenceDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WordReferenceDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolOriginalLanguage = New System.Windows.Forms.ToolStrip()
        Me.LabelOriginalLanguage = New System.Windows.Forms.ToolStripLabel()
        Me.ListOriginalLanguage = New System.Windows.Forms.ToolStripComboBox()
        Me.ButtonTranslate = New System.Windows.Forms.ToolStripButton()
        Me.ButtonOptions = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonOptionsWordByWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonTranslateSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonOptionsKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOptionsURL = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextOriginalLanguage = New System.Windows.Forms.TextBox()
        Me.ToolTranslatedLanguage = New System.Windows.Forms.ToolStrip()
        Me.LabelTranslatedLanguage = New System.Windows.Forms.ToolStripLabel()
        Me.ListTranslatedLanguage = New System.Windows.Forms.ToolStripComboBox()
        Me.ListTranslatedLanguageResult = New System.Windows.Forms.ComboBox()
        Me.TextTranslatedLanguage = New System.Windows.Forms.TextBox()
        Me.ImageIconValidate = New System.Windows.Forms.ImageList(Me.components)
        Me.LinkTranslatedLanguage = New System.Windows.Forms.LinkLabel()
        Me.LayoutCommand.SuspendLayout()
        Me.ToolOriginalLanguage.SuspendLayout()
        Me.ToolTranslatedLanguage.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 3
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.85714!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.14286!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.LayoutCommand.Controls.Add(Me.ButtonHelp, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.ButtonCancel, 2, 0)
        Me.LayoutCommand.Controls.Add(Me.ButtonOK, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(123, 208)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(311, 40)
        Me.LayoutCommand.TabIndex = 7
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonHelp.AutoSize = True
        Me.ButtonHelp.Image = Global.LibraryGlobal.My.Resources.Resources.WordReference
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(10, 5)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHelp.TabIndex = 2
        Me.ButtonHelp.Tag = "http://www.wordreference.com/docs/api.aspx"
        Me.ButtonHelp.Text = "Information"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonHelp, "Valide les choix de traduction et ferme la fenêtre")
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Image = CType(resources.GetObject("ButtonCancel.Image"), System.Drawing.Image)
        Me.ButtonCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCancel.Location = New System.Drawing.Point(215, 5)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(90, 30)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "Fermer"
        Me.ButtonCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonCancel, "Ferme la fenêtre sans prendre en compte la traduction")
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.Enabled = False
        Me.ButtonOK.Image = CType(resources.GetObject("ButtonOK.Image"), System.Drawing.Image)
        Me.ButtonOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOK.Location = New System.Drawing.Point(116, 5)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(87, 30)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "Valider"
        Me.ButtonOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonOK, "Valide les choix de traduction et ferme la fenêtre")
        '
        'ToolOriginalLanguage
        '
        Me.ToolOriginalLanguage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelOriginalLanguage, Me.ListOriginalLanguage, Me.ButtonTranslate, Me.ButtonOptions})
        Me.ToolOriginalLanguage.Location = New System.Drawing.Point(0, 0)
        Me.ToolOriginalLanguage.Name = "ToolOriginalLanguage"
        Me.ToolOriginalLanguage.Size = New System.Drawing.Size(435, 25)
        Me.ToolOriginalLanguage.TabIndex = 1
        Me.ToolOriginalLanguage.Text = "WordReference Source"
        '
        'LabelOriginalLanguage
        '
        Me.LabelOriginalLanguage.Name = "LabelOriginalLanguage"
        Me.LabelOriginalLanguage.Size = New System.Drawing.Size(107, 22)
        Me.LabelOriginalLanguage.Text = "Terme(s) à traduire"
        '
        'ListOriginalLanguage
        '
        Me.ListOriginalLanguage.AutoSize = False
        Me.ListOriginalLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListOriginalLanguage.Name = "ListOriginalLanguage"
        Me.ListOriginalLanguage.Size = New System.Drawing.Size(121, 23)
        Me.ListOriginalLanguage.Sorted = True
        '
        'ButtonTranslate
        '
        Me.ButtonTranslate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonTranslate.Image = Global.LibraryGlobal.My.Resources.Resources.WordReference
        Me.ButtonTranslate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonTranslate.Name = "ButtonTranslate"
        Me.ButtonTranslate.Size = New System.Drawing.Size(23, 22)
        Me.ButtonTranslate.Text = "Traduction"
        Me.ButtonTranslate.ToolTipText = "Lancer la traduction via www.WordReference.com"
        '
        'ButtonOptions
        '
        Me.ButtonOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonOptionsWordByWord, Me.ButtonTranslateSeparator, Me.ButtonOptionsKey, Me.ButtonOptionsURL})
        Me.ButtonOptions.Image = Global.LibraryGlobal.My.Resources.Resources.Preferences
        Me.ButtonOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonOptions.Name = "ButtonOptions"
        Me.ButtonOptions.Size = New System.Drawing.Size(32, 22)
        Me.ButtonOptions.Text = "Options"
        Me.ButtonOptions.ToolTipText = "Configuration du service WordReference"
        '
        'ButtonOptionsWordByWord
        '
        Me.ButtonOptionsWordByWord.Name = "ButtonOptionsWordByWord"
        Me.ButtonOptionsWordByWord.Size = New System.Drawing.Size(269, 22)
        Me.ButtonOptionsWordByWord.Text = "&Traduire mot à mot = plus d'attente !"
        '
        'ButtonTranslateSeparator
        '
        Me.ButtonTranslateSeparator.Name = "ButtonTranslateSeparator"
        Me.ButtonTranslateSeparator.Size = New System.Drawing.Size(266, 6)
        '
        'ButtonOptionsKey
        '
        Me.ButtonOptionsKey.Image = Global.LibraryGlobal.My.Resources.Resources.Key
        Me.ButtonOptionsKey.Name = "ButtonOptionsKey"
        Me.ButtonOptionsKey.Size = New System.Drawing.Size(269, 22)
        Me.ButtonOptionsKey.Tag = "YOUR_WORDREFERENCE_API_KEY"
        Me.ButtonOptionsKey.Text = "&Key :"
        '
        'ButtonOptionsURL
        '
        Me.ButtonOptionsURL.Image = Global.LibraryGlobal.My.Resources.Resources.Earth
        Me.ButtonOptionsURL.Name = "ButtonOptionsURL"
        Me.ButtonOptionsURL.Size = New System.Drawing.Size(269, 22)
        Me.ButtonOptionsURL.Tag = "api.wordreference.com"
        Me.ButtonOptionsURL.Text = "&URL : api.wordreference.com"
        '
        'TextOriginalLanguage
        '
        Me.TextOriginalLanguage.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextOriginalLanguage.Location = New System.Drawing.Point(0, 25)
        Me.TextOriginalLanguage.Multiline = True
        Me.TextOriginalLanguage.Name = "TextOriginalLanguage"
        Me.TextOriginalLanguage.Size = New System.Drawing.Size(435, 58)
        Me.TextOriginalLanguage.TabIndex = 25
        '
        'ToolTranslatedLanguage
        '
        Me.ToolTranslatedLanguage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelTranslatedLanguage, Me.ListTranslatedLanguage})
        Me.ToolTranslatedLanguage.Location = New System.Drawing.Point(0, 83)
        Me.ToolTranslatedLanguage.Name = "ToolTranslatedLanguage"
        Me.ToolTranslatedLanguage.Size = New System.Drawing.Size(435, 25)
        Me.ToolTranslatedLanguage.TabIndex = 26
        Me.ToolTranslatedLanguage.Text = "WordReference Destination"
        '
        'LabelTranslatedLanguage
        '
        Me.LabelTranslatedLanguage.Name = "LabelTranslatedLanguage"
        Me.LabelTranslatedLanguage.Size = New System.Drawing.Size(135, 22)
        Me.LabelTranslatedLanguage.Text = "Résultat de la traduction"
        '
        'ListTranslatedLanguage
        '
        Me.ListTranslatedLanguage.AutoSize = False
        Me.ListTranslatedLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListTranslatedLanguage.Name = "ListTranslatedLanguage"
        Me.ListTranslatedLanguage.Size = New System.Drawing.Size(121, 23)
        Me.ListTranslatedLanguage.Sorted = True
        Me.ListTranslatedLanguage.ToolTipText = "Choix de la langue de traduction"
        '
        'ListTranslatedLanguageResult
        '
        Me.ListTranslatedLanguageResult.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListTranslatedLanguageResult.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListTranslatedLanguageResult.Enabled = False
        Me.ListTranslatedLanguageResult.FormattingEnabled = True
        Me.ListTranslatedLanguageResult.Location = New System.Drawing.Point(0, 108)
        Me.ListTranslatedLanguageResult.Name = "ListTranslatedLanguageResult"
        Me.ListTranslatedLanguageResult.Size = New System.Drawing.Size(435, 21)
        Me.ListTranslatedLanguageResult.TabIndex = 29
        '
        'TextTranslatedLanguage
        '
        Me.TextTranslatedLanguage.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextTranslatedLanguage.Location = New System.Drawing.Point(0, 129)
        Me.TextTranslatedLanguage.Multiline = True
        Me.TextTranslatedLanguage.Name = "TextTranslatedLanguage"
        Me.TextTranslatedLanguage.Size = New System.Drawing.Size(435, 58)
        Me.TextTranslatedLanguage.TabIndex = 31
        '
        'ImageIconValidate
        '
        Me.ImageIconValidate.ImageStream = CType(resources.GetObject("ImageIconValidate.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageIconValidate.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageIconValidate.Images.SetKeyName(0, "Bad")
        Me.ImageIconValidate.Images.SetKeyName(1, "Good")
        '
        'LinkTranslatedLanguage
        '
        Me.LinkTranslatedLanguage.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinkTranslatedLanguage.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LinkTranslatedLanguage.ImageIndex = 1
        Me.LinkTranslatedLanguage.ImageList = Me.ImageIconValidate
        Me.LinkTranslatedLanguage.Location = New System.Drawing.Point(0, 187)
        Me.LinkTranslatedLanguage.Name = "LinkTranslatedLanguage"
        Me.LinkTranslatedLanguage.Size = New System.Drawing.Size(435, 18)
        Me.LinkTranslatedLanguage.TabIndex = 32
        Me.LinkTranslatedLanguage.TabStop = True
        Me.LinkTranslatedLanguage.Tag = "http://api.wordreference.com/fr/"
        Me.LinkTranslatedLanguage.Text = "http://api.wordreference.com/fr/"
        '
        'WordReferenceDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(435, 251)
        Me.Controls.Add(Me.LinkTranslatedLanguage)
        Me.Controls.Add(Me.TextTranslatedLanguage)
        Me.Controls.Add(Me.ListTranslatedLanguageResult)
        Me.Controls.Add(Me.ToolTranslatedLanguage)
        Me.Controls.Add(Me.TextOriginalLanguage)
        Me.Controls.Add(Me.ToolOriginalLanguage)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(451, 289)
        Me.MinimizeBox = False
        Me.Name = "WordReferenceDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Aide à la traduction de termes via WordReference.com"
        Me.LayoutCommand.ResumeLayout(False)
        Me.LayoutCommand.PerformLayout()
        Me.ToolOriginalLanguage.ResumeLayout(False)
        Me.ToolOriginalLanguage.PerformLayout()
        Me.ToolTranslatedLanguage.ResumeLayout(False)
        Me.ToolTranslatedLanguage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents ToolOriginalLanguage As System.Windows.Forms.ToolStrip
    Friend WithEvents LabelOriginalLanguage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextOriginalLanguage As System.Windows.Forms.TextBox
    Friend WithEvents ListOriginalLanguage As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolTranslatedLanguage As System.Windows.Forms.ToolStrip
    Friend WithEvents LabelTranslatedLanguage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ListTranslatedLanguage As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ButtonOptions As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonOptionsKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOptionsURL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOptionsWordByWord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonTranslateSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListTranslatedLanguageResult As System.Windows.Forms.ComboBox
    Friend WithEvents TextTranslatedLanguage As System.Windows.Forms.TextBox
    Friend WithEvents LinkTranslatedLanguage As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ImageIconValidate As System.Windows.Forms.ImageList
    Friend WithEvents ButtonTranslate As System.Windows.Forms.ToolStripButton
End Class
