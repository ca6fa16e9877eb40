<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TreeSearchForm))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.TextInfo = New System.Windows.Forms.TextBox()
        Me.GroupSearchZone = New System.Windows.Forms.GroupBox()
        Me.RadioChoiceTree = New System.Windows.Forms.RadioButton()
        Me.RadioChoiceAllTree = New System.Windows.Forms.RadioButton()
        Me.GroupSearchOption = New System.Windows.Forms.GroupBox()
        Me.CheckOptionList = New System.Windows.Forms.CheckBox()
        Me.CheckOptionMeta = New System.Windows.Forms.CheckBox()
        Me.CheckOptionCase = New System.Windows.Forms.CheckBox()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LayoutCommand.SuspendLayout()
        Me.GroupSearchZone.SuspendLayout()
        Me.GroupSearchOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.BackColor = System.Drawing.Color.Transparent
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LayoutCommand.Location = New System.Drawing.Point(0, 259)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(325, 40)
        Me.LayoutCommand.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Enabled = False
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(36, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Chercher"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(198, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre sans exécuter de recherche")
        '
        'LabelInfo
        '
        Me.LabelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo.AutoEllipsis = True
        Me.LabelInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfo.Location = New System.Drawing.Point(12, 9)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(305, 13)
        Me.LabelInfo.TabIndex = 4
        Me.LabelInfo.Text = "Saisissez un texte à rechercher dans les labels"
        '
        'TextInfo
        '
        Me.TextInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextInfo.HideSelection = False
        Me.TextInfo.Location = New System.Drawing.Point(29, 25)
        Me.TextInfo.Name = "TextInfo"
        Me.TextInfo.Size = New System.Drawing.Size(288, 20)
        Me.TextInfo.TabIndex = 3
        Me.ToolTipLanguage.SetToolTip(Me.TextInfo, "Champ de saisie du texte à rechercher")
        '
        'GroupSearchZone
        '
        Me.GroupSearchZone.BackColor = System.Drawing.Color.Transparent
        Me.GroupSearchZone.Controls.Add(Me.RadioChoiceTree)
        Me.GroupSearchZone.Controls.Add(Me.RadioChoiceAllTree)
        Me.GroupSearchZone.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupSearchZone.Location = New System.Drawing.Point(0, 165)
        Me.GroupSearchZone.Name = "GroupSearchZone"
        Me.GroupSearchZone.Size = New System.Drawing.Size(325, 94)
        Me.GroupSearchZone.TabIndex = 5
        Me.GroupSearchZone.TabStop = False
        Me.GroupSearchZone.Text = "Champ de recherche"
        '
        'RadioChoiceTree
        '
        Me.RadioChoiceTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioChoiceTree.AutoEllipsis = True
        Me.RadioChoiceTree.Location = New System.Drawing.Point(15, 55)
        Me.RadioChoiceTree.Name = "RadioChoiceTree"
        Me.RadioChoiceTree.Size = New System.Drawing.Size(302, 24)
        Me.RadioChoiceTree.TabIndex = 1
        Me.RadioChoiceTree.Text = "Uniquement dans le premier niveau sélectionné"
        Me.ToolTipLanguage.SetToolTip(Me.RadioChoiceTree, "Seuls les éléments du niveau sélectionné sont inclus dans la recherche")
        Me.RadioChoiceTree.UseVisualStyleBackColor = True
        '
        'RadioChoiceAllTree
        '
        Me.RadioChoiceAllTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioChoiceAllTree.AutoEllipsis = True
        Me.RadioChoiceAllTree.Checked = True
        Me.RadioChoiceAllTree.Location = New System.Drawing.Point(15, 28)
        Me.RadioChoiceAllTree.Name = "RadioChoiceAllTree"
        Me.RadioChoiceAllTree.Size = New System.Drawing.Size(302, 21)
        Me.RadioChoiceAllTree.TabIndex = 0
        Me.RadioChoiceAllTree.TabStop = True
        Me.RadioChoiceAllTree.Text = "Dans tous les sous niveaux depuis la sélection"
        Me.ToolTipLanguage.SetToolTip(Me.RadioChoiceAllTree, "Les sous niveaux éventuels sont inclus dans la recherche")
        Me.RadioChoiceAllTree.UseVisualStyleBackColor = True
        '
        'GroupSearchOption
        '
        Me.GroupSearchOption.BackColor = System.Drawing.Color.Transparent
        Me.GroupSearchOption.Controls.Add(Me.CheckOptionList)
        Me.GroupSearchOption.Controls.Add(Me.CheckOptionMeta)
        Me.GroupSearchOption.Controls.Add(Me.CheckOptionCase)
        Me.GroupSearchOption.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupSearchOption.Location = New System.Drawing.Point(0, 56)
        Me.GroupSearchOption.Name = "GroupSearchOption"
        Me.GroupSearchOption.Size = New System.Drawing.Size(325, 109)
        Me.GroupSearchOption.TabIndex = 7
        Me.GroupSearchOption.TabStop = False
        Me.GroupSearchOption.Text = "Options de recherche"
        '
        'CheckOptionList
        '
        Me.CheckOptionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckOptionList.AutoEllipsis = True
        Me.CheckOptionList.Location = New System.Drawing.Point(15, 47)
        Me.CheckOptionList.Name = "CheckOptionList"
        Me.CheckOptionList.Size = New System.Drawing.Size(302, 17)
        Me.CheckOptionList.TabIndex = 9
        Me.CheckOptionList.Text = "Afficher la liste de tous les résultats correspondants"
        Me.ToolTipLanguage.SetToolTip(Me.CheckOptionList, "La recherche continue après le premier élément trouvé")
        Me.CheckOptionList.UseVisualStyleBackColor = True
        '
        'CheckOptionMeta
        '
        Me.CheckOptionMeta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckOptionMeta.AutoEllipsis = True
        Me.CheckOptionMeta.Enabled = False
        Me.CheckOptionMeta.Location = New System.Drawing.Point(15, 72)
        Me.CheckOptionMeta.Name = "CheckOptionMeta"
        Me.CheckOptionMeta.Size = New System.Drawing.Size(302, 17)
        Me.CheckOptionMeta.TabIndex = 8
        Me.CheckOptionMeta.Text = "Rechercher dans les méta valeurs et non le label"
        Me.ToolTipLanguage.SetToolTip(Me.CheckOptionMeta, "Mode avancé dédié aux arborescences particulières")
        Me.CheckOptionMeta.UseVisualStyleBackColor = True
        '
        'CheckOptionCase
        '
        Me.CheckOptionCase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckOptionCase.AutoEllipsis = True
        Me.CheckOptionCase.Location = New System.Drawing.Point(15, 24)
        Me.CheckOptionCase.Name = "CheckOptionCase"
        Me.CheckOptionCase.Size = New System.Drawing.Size(302, 17)
        Me.CheckOptionCase.TabIndex = 7
        Me.CheckOptionCase.Text = "Respecter la casse - Majuscule/Minuscule "
        Me.ToolTipLanguage.SetToolTip(Me.CheckOptionCase, "Les majuscules ou accents sont respectés dans la recherche")
        Me.CheckOptionCase.UseVisualStyleBackColor = True
        '
        'TreeSearchForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(325, 299)
        Me.Controls.Add(Me.GroupSearchOption)
        Me.Controls.Add(Me.GroupSearchZone)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.TextInfo)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TreeSearchForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rechercher"
        Me.LayoutCommand.ResumeLayout(False)
        Me.GroupSearchZone.ResumeLayout(False)
        Me.GroupSearchOption.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents LabelInfo As Label
    Friend WithEvents TextInfo As TextBox
    Friend WithEvents GroupSearchZone As GroupBox
    Friend WithEvents RadioChoiceAllTree As RadioButton
    Friend WithEvents RadioChoiceTree As RadioButton
    Friend WithEvents GroupSearchOption As GroupBox
    Friend WithEvents CheckOptionCase As CheckBox
    Friend WithEvents CheckOptionMeta As CheckBox
    Friend WithEvents ToolTipLanguage As ToolTip
    Friend WithEvents CheckOptionList As CheckBox
End Class
