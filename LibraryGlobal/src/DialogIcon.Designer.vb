<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogIcon
    Inherits System.Windows.Forms.Form

    'Form replaces Dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogIcon))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ListIconView = New System.Windows.Forms.ListView()
        Me.HeaderImage = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LabelIconSelection = New System.Windows.Forms.Label()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckSortIconListAZ = New System.Windows.Forms.RadioButton()
        Me.CheckSortIconListZA = New System.Windows.Forms.RadioButton()
        Me.CheckSortIconListNone = New System.Windows.Forms.RadioButton()
        Me.LayoutCommand.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(248, 312)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 1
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
        'ListIconView
        '
        Me.ListIconView.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        Me.ListIconView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListIconView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.HeaderImage})
        Me.ListIconView.HideSelection = False
        Me.ListIconView.Location = New System.Drawing.Point(12, 29)
        Me.ListIconView.Margin = New System.Windows.Forms.Padding(20)
        Me.ListIconView.MultiSelect = False
        Me.ListIconView.Name = "ListIconView"
        Me.ListIconView.ShowGroups = False
        Me.ListIconView.Size = New System.Drawing.Size(425, 277)
        Me.ListIconView.TabIndex = 2
        Me.ListIconView.UseCompatibleStateImageBehavior = False
        Me.ListIconView.View = System.Windows.Forms.View.SmallIcon
        '
        'HeaderImage
        '
        Me.HeaderImage.Text = "Image"
        '
        'LabelIconSelection
        '
        Me.LabelIconSelection.BackColor = System.Drawing.Color.Transparent
        Me.LabelIconSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelIconSelection.Location = New System.Drawing.Point(0, 0)
        Me.LabelIconSelection.Name = "LabelIconSelection"
        Me.LabelIconSelection.Size = New System.Drawing.Size(449, 26)
        Me.LabelIconSelection.TabIndex = 3
        Me.LabelIconSelection.Text = "Sélectionnez une icone dans la liste ci-dessous :"
        Me.LabelIconSelection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckSortIconListAZ
        '
        Me.CheckSortIconListAZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckSortIconListAZ.AutoSize = True
        Me.CheckSortIconListAZ.Location = New System.Drawing.Point(12, 312)
        Me.CheckSortIconListAZ.Name = "CheckSortIconListAZ"
        Me.CheckSortIconListAZ.Size = New System.Drawing.Size(66, 17)
        Me.CheckSortIconListAZ.TabIndex = 5
        Me.CheckSortIconListAZ.Text = "Trier A-Z"
        Me.CheckSortIconListAZ.UseVisualStyleBackColor = True
        '
        'CheckSortIconListZA
        '
        Me.CheckSortIconListZA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckSortIconListZA.AutoSize = True
        Me.CheckSortIconListZA.Location = New System.Drawing.Point(94, 312)
        Me.CheckSortIconListZA.Name = "CheckSortIconListZA"
        Me.CheckSortIconListZA.Size = New System.Drawing.Size(66, 17)
        Me.CheckSortIconListZA.TabIndex = 6
        Me.CheckSortIconListZA.Text = "Trier Z-A"
        Me.CheckSortIconListZA.UseVisualStyleBackColor = True
        '
        'CheckSortIconListNone
        '
        Me.CheckSortIconListNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckSortIconListNone.AutoSize = True
        Me.CheckSortIconListNone.Checked = True
        Me.CheckSortIconListNone.Location = New System.Drawing.Point(176, 312)
        Me.CheckSortIconListNone.Name = "CheckSortIconListNone"
        Me.CheckSortIconListNone.Size = New System.Drawing.Size(65, 17)
        Me.CheckSortIconListNone.TabIndex = 7
        Me.CheckSortIconListNone.TabStop = True
        Me.CheckSortIconListNone.Text = "Non trier"
        Me.CheckSortIconListNone.UseVisualStyleBackColor = True
        '
        'DialogIcon
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(449, 355)
        Me.Controls.Add(Me.CheckSortIconListNone)
        Me.Controls.Add(Me.CheckSortIconListZA)
        Me.Controls.Add(Me.CheckSortIconListAZ)
        Me.Controls.Add(Me.ListIconView)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.LabelIconSelection)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(200, 160)
        Me.Name = "DialogIcon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selection d'une Icone"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ListIconView As System.Windows.Forms.ListView
    Friend WithEvents LabelIconSelection As System.Windows.Forms.Label
    Friend WithEvents HeaderImage As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents CheckSortIconListAZ As System.Windows.Forms.RadioButton
    Friend WithEvents CheckSortIconListZA As System.Windows.Forms.RadioButton
    Friend WithEvents CheckSortIconListNone As System.Windows.Forms.RadioButton
End Class
