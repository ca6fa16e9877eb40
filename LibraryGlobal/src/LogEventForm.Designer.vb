<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogEventForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogEventForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolLog = New System.Windows.Forms.ToolStrip()
        Me.ToolLabelLog = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonSearchLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLog1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonPreviewLog = New System.Windows.Forms.ToolStripButton()
        Me.ButtonPrintLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLog2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolTextLogNb = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolSeparatorLog3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonMailLog = New System.Windows.Forms.ToolStripButton()
        Me.DataGridLog = New System.Windows.Forms.DataGridView()
        Me.ColCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColHour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColInformation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDomain = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckedListDomain = New System.Windows.Forms.CheckedListBox()
        Me.ToolTipLog = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureStateLog = New System.Windows.Forms.PictureBox()
        Me.LabelDomain = New System.Windows.Forms.Label()
        Me.SplitContainerLog = New System.Windows.Forms.SplitContainer()
        Me.LinkLogFile = New System.Windows.Forms.LinkLabel()
        Me.LayoutCommand.SuspendLayout()
        Me.ToolLog.SuspendLayout()
        CType(Me.DataGridLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureStateLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLog.Panel1.SuspendLayout()
        Me.SplitContainerLog.Panel2.SuspendLayout()
        Me.SplitContainerLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 1
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 0, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(533, 303)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(102, 39)
        Me.LayoutCommand.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(6, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Fermer"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLog.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre")
        '
        'ToolLog
        '
        Me.ToolLog.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabelLog, Me.ButtonSearchLog, Me.ToolSeparatorLog1, Me.ButtonPreviewLog, Me.ButtonPrintLog, Me.ToolSeparatorLog2, Me.ButtonExportLog, Me.ToolTextLogNb, Me.ToolSeparatorLog3, Me.ButtonMailLog})
        Me.ToolLog.Location = New System.Drawing.Point(0, 0)
        Me.ToolLog.Name = "ToolLog"
        Me.ToolLog.Size = New System.Drawing.Size(411, 25)
        Me.ToolLog.TabIndex = 7
        Me.ToolLog.Text = "Barre d'icones Logs"
        '
        'ToolLabelLog
        '
        Me.ToolLabelLog.Name = "ToolLabelLog"
        Me.ToolLabelLog.Size = New System.Drawing.Size(142, 22)
        Me.ToolLabelLog.Text = "Liste des traces d'activités"
        '
        'ButtonSearchLog
        '
        Me.ButtonSearchLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSearchLog.Image = My.Resources.Search
        Me.ButtonSearchLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSearchLog.Name = "ButtonSearchLog"
        Me.ButtonSearchLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonSearchLog.Text = "Chercher"
        Me.ButtonSearchLog.ToolTipText = "Rechercher une information dans le tableau"
        '
        'ToolSeparatorLog1
        '
        Me.ToolSeparatorLog1.Name = "ToolSeparatorLog1"
        Me.ToolSeparatorLog1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonPreviewLog
        '
        Me.ButtonPreviewLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPreviewLog.Image = CType(resources.GetObject("ButtonPreviewLog.Image"), System.Drawing.Image)
        Me.ButtonPreviewLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPreviewLog.Name = "ButtonPreviewLog"
        Me.ButtonPreviewLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPreviewLog.Text = "Aperçu"
        Me.ButtonPreviewLog.ToolTipText = "Aperçu avant impression..."
        '
        'ButtonPrintLog
        '
        Me.ButtonPrintLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPrintLog.Image = CType(resources.GetObject("ButtonPrintLog.Image"), System.Drawing.Image)
        Me.ButtonPrintLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPrintLog.Name = "ButtonPrintLog"
        Me.ButtonPrintLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPrintLog.Text = "Imprimer"
        Me.ButtonPrintLog.ToolTipText = "Imprimer le tableau des traces..."
        '
        'ToolSeparatorLog2
        '
        Me.ToolSeparatorLog2.Name = "ToolSeparatorLog2"
        Me.ToolSeparatorLog2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportLog
        '
        Me.ButtonExportLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportLog.Image = CType(resources.GetObject("ButtonExportLog.Image"), System.Drawing.Image)
        Me.ButtonExportLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportLog.Name = "ButtonExportLog"
        Me.ButtonExportLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonExportLog.Text = "Exporter"
        Me.ButtonExportLog.ToolTipText = "Exporter le tableau vers CSV..."
        '
        'ToolTextLogNb
        '
        Me.ToolTextLogNb.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolTextLogNb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ToolTextLogNb.MaxLength = 10000
        Me.ToolTextLogNb.Name = "ToolTextLogNb"
        Me.ToolTextLogNb.ReadOnly = True
        Me.ToolTextLogNb.Size = New System.Drawing.Size(40, 25)
        Me.ToolTextLogNb.Text = "0"
        Me.ToolTextLogNb.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTextLogNb.ToolTipText = "Nombre de traces pour le(s) Domaine(s) sélectionné(s)"
        '
        'ToolSeparatorLog3
        '
        Me.ToolSeparatorLog3.Name = "ToolSeparatorLog3"
        Me.ToolSeparatorLog3.Size = New System.Drawing.Size(6, 25)
        Me.ToolSeparatorLog3.Visible = False
        '
        'ButtonMailLog
        '
        Me.ButtonMailLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonMailLog.Image = CType(resources.GetObject("ButtonMailLog.Image"), System.Drawing.Image)
        Me.ButtonMailLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonMailLog.Name = "ButtonMailLog"
        Me.ButtonMailLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonMailLog.Text = "Email"
        Me.ButtonMailLog.ToolTipText = "Envoyer les Traces d'activités par email à l'éditeur..."
        Me.ButtonMailLog.Visible = False
        '
        'DataGridLog
        '
        Me.DataGridLog.AllowUserToAddRows = False
        Me.DataGridLog.AllowUserToDeleteRows = False
        Me.DataGridLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridLog.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCount, Me.ColHour, Me.ColDate, Me.ColInformation, Me.ColDomain})
        Me.DataGridLog.Location = New System.Drawing.Point(0, 30)
        Me.DataGridLog.Name = "DataGridLog"
        Me.DataGridLog.ReadOnly = True
        Me.DataGridLog.RowTemplate.Height = 24
        Me.DataGridLog.Size = New System.Drawing.Size(403, 237)
        Me.DataGridLog.TabIndex = 6
        Me.ToolTipLog.SetToolTip(Me.DataGridLog, "Tableau des traces d'activités et autre évènement")
        '
        'ColCount
        '
        Me.ColCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.ColCount.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColCount.Frozen = True
        Me.ColCount.HeaderText = "Ordre"
        Me.ColCount.MinimumWidth = 10
        Me.ColCount.Name = "ColCount"
        Me.ColCount.ReadOnly = True
        Me.ColCount.Width = 58
        '
        'ColHour
        '
        Me.ColHour.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColHour.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColHour.Frozen = True
        Me.ColHour.HeaderText = "Heure"
        Me.ColHour.MinimumWidth = 10
        Me.ColHour.Name = "ColHour"
        Me.ColHour.ReadOnly = True
        Me.ColHour.Width = 61
        '
        'ColDate
        '
        Me.ColDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColDate.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColDate.HeaderText = "Date"
        Me.ColDate.Name = "ColDate"
        Me.ColDate.ReadOnly = True
        Me.ColDate.Width = 55
        '
        'ColInformation
        '
        Me.ColInformation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColInformation.HeaderText = "Information"
        Me.ColInformation.MinimumWidth = 10
        Me.ColInformation.Name = "ColInformation"
        Me.ColInformation.ReadOnly = True
        Me.ColInformation.Width = 84
        '
        'ColDomain
        '
        Me.ColDomain.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColDomain.HeaderText = "Domaine"
        Me.ColDomain.MinimumWidth = 10
        Me.ColDomain.Name = "ColDomain"
        Me.ColDomain.ReadOnly = True
        Me.ColDomain.Width = 74
        '
        'CheckedListDomain
        '
        Me.CheckedListDomain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckedListDomain.CheckOnClick = True
        Me.CheckedListDomain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListDomain.FormattingEnabled = True
        Me.CheckedListDomain.Location = New System.Drawing.Point(0, 0)
        Me.CheckedListDomain.Name = "CheckedListDomain"
        Me.CheckedListDomain.Size = New System.Drawing.Size(204, 268)
        Me.CheckedListDomain.TabIndex = 8
        Me.ToolTipLog.SetToolTip(Me.CheckedListDomain, "Liste des Domaines d'activité")
        '
        'PictureStateLog
        '
        Me.PictureStateLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureStateLog.Image = CType(resources.GetObject("PictureStateLog.Image"), System.Drawing.Image)
        Me.PictureStateLog.Location = New System.Drawing.Point(614, 6)
        Me.PictureStateLog.Name = "PictureStateLog"
        Me.PictureStateLog.Size = New System.Drawing.Size(16, 16)
        Me.PictureStateLog.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureStateLog.TabIndex = 11
        Me.PictureStateLog.TabStop = False
        Me.ToolTipLog.SetToolTip(Me.PictureStateLog, "Enregistrement arrêté des traces d'activité logicielle")
        Me.PictureStateLog.Visible = False
        '
        'LabelDomain
        '
        Me.LabelDomain.AutoSize = True
        Me.LabelDomain.Location = New System.Drawing.Point(12, 9)
        Me.LabelDomain.Name = "LabelDomain"
        Me.LabelDomain.Size = New System.Drawing.Size(193, 13)
        Me.LabelDomain.TabIndex = 9
        Me.LabelDomain.Text = "Liste des Domaines d'activité logicielle :"
        '
        'SplitContainerLog
        '
        Me.SplitContainerLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerLog.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerLog.Location = New System.Drawing.Point(6, 25)
        Me.SplitContainerLog.Name = "SplitContainerLog"
        '
        'SplitContainerLog.Panel1
        '
        Me.SplitContainerLog.Panel1.Controls.Add(Me.CheckedListDomain)
        Me.SplitContainerLog.Panel1MinSize = 150
        '
        'SplitContainerLog.Panel2
        '
        Me.SplitContainerLog.Panel2.Controls.Add(Me.DataGridLog)
        Me.SplitContainerLog.Panel2.Controls.Add(Me.ToolLog)
        Me.SplitContainerLog.Panel2MinSize = 350
        Me.SplitContainerLog.Size = New System.Drawing.Size(629, 272)
        Me.SplitContainerLog.SplitterDistance = 208
        Me.SplitContainerLog.SplitterWidth = 6
        Me.SplitContainerLog.TabIndex = 10
        '
        'LinkLogFile
        '
        Me.LinkLogFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLogFile.AutoEllipsis = True
        Me.LinkLogFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLogFile.Location = New System.Drawing.Point(12, 300)
        Me.LinkLogFile.Name = "LinkLogFile"
        Me.LinkLogFile.Size = New System.Drawing.Size(509, 19)
        Me.LinkLogFile.TabIndex = 12
        '
        'LogEventForm
        '
        Me.AcceptButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(641, 344)
        Me.Controls.Add(Me.LinkLogFile)
        Me.Controls.Add(Me.PictureStateLog)
        Me.Controls.Add(Me.SplitContainerLog)
        Me.Controls.Add(Me.LabelDomain)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "LogEventForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trace et Evénement Logiciel"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ToolLog.ResumeLayout(False)
        Me.ToolLog.PerformLayout()
        CType(Me.DataGridLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureStateLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLog.Panel1.ResumeLayout(False)
        Me.SplitContainerLog.Panel2.ResumeLayout(False)
        Me.SplitContainerLog.Panel2.PerformLayout()
        CType(Me.SplitContainerLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLog.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolLog As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolLabelLog As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ButtonPreviewLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonPrintLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorLog1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonExportLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckedListDomain As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolTipLog As System.Windows.Forms.ToolTip
    Friend WithEvents LabelDomain As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTextLogNb As System.Windows.Forms.ToolStripTextBox
    Public WithEvents DataGridLog As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainerLog As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureStateLog As System.Windows.Forms.PictureBox
    Friend WithEvents ToolSeparatorLog2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonMailLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents LinkLogFile As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonSearchLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorLog3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColInformation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDomain As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
