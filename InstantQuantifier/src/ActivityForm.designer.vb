<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivityForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivityForm))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelInfoDate = New System.Windows.Forms.Label()
        Me.DateTimeActivity = New System.Windows.Forms.DateTimePicker()
        Me.LabelInfoType = New System.Windows.Forms.Label()
        Me.ListActivityType = New System.Windows.Forms.ComboBox()
        Me.LabelInfoTime = New System.Windows.Forms.Label()
        Me.LabelInfoCustomer = New System.Windows.Forms.Label()
        Me.ListActivityCustomer = New System.Windows.Forms.ComboBox()
        Me.ListActivityProject = New System.Windows.Forms.ComboBox()
        Me.LabelInfoProject = New System.Windows.Forms.Label()
        Me.LabelInfoNote = New System.Windows.Forms.Label()
        Me.TextActivityNote = New System.Windows.Forms.TextBox()
        Me.LabelInfoTitle = New System.Windows.Forms.Label()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextActivityHour = New System.Windows.Forms.MaskedTextBox()
        Me.TextActivityMinute = New System.Windows.Forms.MaskedTextBox()
        Me.LabelStartHour = New System.Windows.Forms.Label()
        Me.ButtonAddProject = New System.Windows.Forms.Button()
        Me.ButtonAddPartner = New System.Windows.Forms.Button()
        Me.ButtonAddCustomer = New System.Windows.Forms.Button()
        Me.ListActivityPartner = New System.Windows.Forms.ComboBox()
        Me.LabelInfoPartner = New System.Windows.Forms.Label()
        Me.TextActivityStart = New System.Windows.Forms.MaskedTextBox()
        Me.LabelMinute = New System.Windows.Forms.Label()
        Me.LabelHour = New System.Windows.Forms.Label()
        Me.LabelInfoStatus = New System.Windows.Forms.Label()
        Me.ListActivityStatus = New System.Windows.Forms.ComboBox()
        Me.PanelActivityStstus = New System.Windows.Forms.Panel()
        Me.ToolBarOffice = New System.Windows.Forms.ToolStrip()
        Me.ToolBarOfficeImportCalendar = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarOfficeImportTask = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarOfficeSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarOfficeImportInfo = New System.Windows.Forms.ToolStripButton()
        Me.LabelInfoOffice = New System.Windows.Forms.Label()
        Me.ListActivityAMPM = New System.Windows.Forms.ComboBox()
        Me.CheckAllDay = New System.Windows.Forms.CheckBox()
        Me.PictureApplication = New System.Windows.Forms.PictureBox()
        Me.LayoutCommand.SuspendLayout()
        Me.PanelActivityStstus.SuspendLayout()
        Me.ToolBarOffice.SuspendLayout()
        CType(Me.PictureApplication, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(281, 339)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(207, 40)
        Me.LayoutCommand.TabIndex = 16
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(6, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valider les saisies")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(110, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre sans prise en compte des saisies")
        '
        'LabelInfoDate
        '
        Me.LabelInfoDate.AutoEllipsis = True
        Me.LabelInfoDate.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoDate.Location = New System.Drawing.Point(13, 75)
        Me.LabelInfoDate.Name = "LabelInfoDate"
        Me.LabelInfoDate.Size = New System.Drawing.Size(181, 20)
        Me.LabelInfoDate.TabIndex = 17
        Me.LabelInfoDate.Text = "Date de réalisation"
        Me.LabelInfoDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateTimeActivity
        '
        Me.DateTimeActivity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimeActivity.Location = New System.Drawing.Point(200, 75)
        Me.DateTimeActivity.Name = "DateTimeActivity"
        Me.DateTimeActivity.Size = New System.Drawing.Size(286, 20)
        Me.DateTimeActivity.TabIndex = 0
        '
        'LabelInfoType
        '
        Me.LabelInfoType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoType.AutoEllipsis = True
        Me.LabelInfoType.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoType.Location = New System.Drawing.Point(13, 158)
        Me.LabelInfoType.Name = "LabelInfoType"
        Me.LabelInfoType.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoType.TabIndex = 19
        Me.LabelInfoType.Text = "Type d'Activité"
        Me.LabelInfoType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListActivityType
        '
        Me.ListActivityType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListActivityType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListActivityType.FormattingEnabled = True
        Me.ListActivityType.Location = New System.Drawing.Point(200, 156)
        Me.ListActivityType.Name = "ListActivityType"
        Me.ListActivityType.Size = New System.Drawing.Size(286, 21)
        Me.ListActivityType.Sorted = True
        Me.ListActivityType.TabIndex = 6
        '
        'LabelInfoTime
        '
        Me.LabelInfoTime.AutoEllipsis = True
        Me.LabelInfoTime.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoTime.Location = New System.Drawing.Point(13, 103)
        Me.LabelInfoTime.Name = "LabelInfoTime"
        Me.LabelInfoTime.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoTime.TabIndex = 21
        Me.LabelInfoTime.Text = "Durée en Heure:Minute"
        Me.LabelInfoTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInfoCustomer
        '
        Me.LabelInfoCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoCustomer.AutoEllipsis = True
        Me.LabelInfoCustomer.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoCustomer.Location = New System.Drawing.Point(13, 188)
        Me.LabelInfoCustomer.Name = "LabelInfoCustomer"
        Me.LabelInfoCustomer.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoCustomer.TabIndex = 25
        Me.LabelInfoCustomer.Text = "Nom du Client"
        Me.LabelInfoCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListActivityCustomer
        '
        Me.ListActivityCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListActivityCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListActivityCustomer.Location = New System.Drawing.Point(200, 186)
        Me.ListActivityCustomer.Name = "ListActivityCustomer"
        Me.ListActivityCustomer.Size = New System.Drawing.Size(256, 21)
        Me.ListActivityCustomer.Sorted = True
        Me.ListActivityCustomer.TabIndex = 7
        '
        'ListActivityProject
        '
        Me.ListActivityProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListActivityProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListActivityProject.FormattingEnabled = True
        Me.ListActivityProject.Location = New System.Drawing.Point(200, 240)
        Me.ListActivityProject.Name = "ListActivityProject"
        Me.ListActivityProject.Size = New System.Drawing.Size(256, 21)
        Me.ListActivityProject.Sorted = True
        Me.ListActivityProject.TabIndex = 11
        '
        'LabelInfoProject
        '
        Me.LabelInfoProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoProject.AutoEllipsis = True
        Me.LabelInfoProject.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoProject.Location = New System.Drawing.Point(13, 242)
        Me.LabelInfoProject.Name = "LabelInfoProject"
        Me.LabelInfoProject.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoProject.TabIndex = 27
        Me.LabelInfoProject.Text = "Désignation du Projet/Secteur"
        Me.LabelInfoProject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInfoNote
        '
        Me.LabelInfoNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoNote.AutoEllipsis = True
        Me.LabelInfoNote.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoNote.Location = New System.Drawing.Point(13, 311)
        Me.LabelInfoNote.Name = "LabelInfoNote"
        Me.LabelInfoNote.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoNote.TabIndex = 29
        Me.LabelInfoNote.Text = "Une brève description"
        Me.LabelInfoNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextActivityNote
        '
        Me.TextActivityNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextActivityNote.Location = New System.Drawing.Point(199, 309)
        Me.TextActivityNote.Name = "TextActivityNote"
        Me.TextActivityNote.Size = New System.Drawing.Size(287, 20)
        Me.TextActivityNote.TabIndex = 14
        '
        'LabelInfoTitle
        '
        Me.LabelInfoTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoTitle.AutoEllipsis = True
        Me.LabelInfoTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelInfoTitle.Location = New System.Drawing.Point(52, 7)
        Me.LabelInfoTitle.Name = "LabelInfoTitle"
        Me.LabelInfoTitle.Size = New System.Drawing.Size(431, 32)
        Me.LabelInfoTitle.TabIndex = 31
        Me.LabelInfoTitle.Text = "Edition des éléments descriptifs d'une Activité"
        Me.LabelInfoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextActivityHour
        '
        Me.TextActivityHour.Location = New System.Drawing.Point(200, 101)
        Me.TextActivityHour.Mask = "999"
        Me.TextActivityHour.Name = "TextActivityHour"
        Me.TextActivityHour.Size = New System.Drawing.Size(27, 20)
        Me.TextActivityHour.TabIndex = 1
        Me.TextActivityHour.Text = " 00"
        Me.ToolTipLanguage.SetToolTip(Me.TextActivityHour, "Nombre d'heure de l'activité")
        '
        'TextActivityMinute
        '
        Me.TextActivityMinute.Location = New System.Drawing.Point(240, 101)
        Me.TextActivityMinute.Mask = "999"
        Me.TextActivityMinute.Name = "TextActivityMinute"
        Me.TextActivityMinute.Size = New System.Drawing.Size(27, 20)
        Me.TextActivityMinute.TabIndex = 2
        Me.TextActivityMinute.Text = " 00"
        Me.ToolTipLanguage.SetToolTip(Me.TextActivityMinute, "Nombre de minute passée sur l'activité")
        '
        'LabelStartHour
        '
        Me.LabelStartHour.AutoEllipsis = True
        Me.LabelStartHour.BackColor = System.Drawing.Color.Transparent
        Me.LabelStartHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStartHour.Location = New System.Drawing.Point(11, 129)
        Me.LabelStartHour.Name = "LabelStartHour"
        Me.LabelStartHour.Size = New System.Drawing.Size(181, 18)
        Me.LabelStartHour.TabIndex = 38
        Me.LabelStartHour.Text = "Démarrée à HH:mm"
        Me.LabelStartHour.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.LabelStartHour, "Heure de démarrage de l'activitée")
        '
        'ButtonAddProject
        '
        Me.ButtonAddProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddProject.FlatAppearance.BorderSize = 0
        Me.ButtonAddProject.Image = Global.InstantQuantifier.My.Resources.Resources.ItemAdd
        Me.ButtonAddProject.Location = New System.Drawing.Point(462, 238)
        Me.ButtonAddProject.Name = "ButtonAddProject"
        Me.ButtonAddProject.Size = New System.Drawing.Size(24, 24)
        Me.ButtonAddProject.TabIndex = 12
        Me.ToolTipLanguage.SetToolTip(Me.ButtonAddProject, "Ajout d'une désignation Projet/Secteur")
        Me.ButtonAddProject.UseVisualStyleBackColor = True
        '
        'ButtonAddPartner
        '
        Me.ButtonAddPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddPartner.FlatAppearance.BorderSize = 0
        Me.ButtonAddPartner.Image = Global.InstantQuantifier.My.Resources.Resources.ItemAdd
        Me.ButtonAddPartner.Location = New System.Drawing.Point(462, 211)
        Me.ButtonAddPartner.Name = "ButtonAddPartner"
        Me.ButtonAddPartner.Size = New System.Drawing.Size(24, 24)
        Me.ButtonAddPartner.TabIndex = 10
        Me.ToolTipLanguage.SetToolTip(Me.ButtonAddPartner, "Ajout d'un nouveau Partenaire")
        Me.ButtonAddPartner.UseVisualStyleBackColor = True
        '
        'ButtonAddCustomer
        '
        Me.ButtonAddCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddCustomer.FlatAppearance.BorderSize = 0
        Me.ButtonAddCustomer.Image = Global.InstantQuantifier.My.Resources.Resources.ItemAdd
        Me.ButtonAddCustomer.Location = New System.Drawing.Point(462, 184)
        Me.ButtonAddCustomer.Name = "ButtonAddCustomer"
        Me.ButtonAddCustomer.Size = New System.Drawing.Size(24, 24)
        Me.ButtonAddCustomer.TabIndex = 8
        Me.ToolTipLanguage.SetToolTip(Me.ButtonAddCustomer, "Ajout d'un nouveau Client")
        Me.ButtonAddCustomer.UseVisualStyleBackColor = True
        '
        'ListActivityPartner
        '
        Me.ListActivityPartner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListActivityPartner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListActivityPartner.Location = New System.Drawing.Point(200, 213)
        Me.ListActivityPartner.Name = "ListActivityPartner"
        Me.ListActivityPartner.Size = New System.Drawing.Size(256, 21)
        Me.ListActivityPartner.Sorted = True
        Me.ListActivityPartner.TabIndex = 9
        '
        'LabelInfoPartner
        '
        Me.LabelInfoPartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoPartner.AutoEllipsis = True
        Me.LabelInfoPartner.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoPartner.Location = New System.Drawing.Point(13, 215)
        Me.LabelInfoPartner.Name = "LabelInfoPartner"
        Me.LabelInfoPartner.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoPartner.TabIndex = 32
        Me.LabelInfoPartner.Text = "Nom du Partenaire"
        Me.LabelInfoPartner.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextActivityStart
        '
        Me.TextActivityStart.Location = New System.Drawing.Point(200, 128)
        Me.TextActivityStart.Mask = "00:00"
        Me.TextActivityStart.Name = "TextActivityStart"
        Me.TextActivityStart.Size = New System.Drawing.Size(35, 20)
        Me.TextActivityStart.TabIndex = 4
        Me.TextActivityStart.ValidatingType = GetType(Date)
        '
        'LabelMinute
        '
        Me.LabelMinute.AutoSize = True
        Me.LabelMinute.BackColor = System.Drawing.Color.Transparent
        Me.LabelMinute.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMinute.Location = New System.Drawing.Point(265, 103)
        Me.LabelMinute.Name = "LabelMinute"
        Me.LabelMinute.Size = New System.Drawing.Size(26, 16)
        Me.LabelMinute.TabIndex = 36
        Me.LabelMinute.Text = "mn"
        Me.LabelMinute.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHour
        '
        Me.LabelHour.AutoSize = True
        Me.LabelHour.BackColor = System.Drawing.Color.Transparent
        Me.LabelHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHour.Location = New System.Drawing.Point(225, 104)
        Me.LabelHour.Name = "LabelHour"
        Me.LabelHour.Size = New System.Drawing.Size(15, 16)
        Me.LabelHour.TabIndex = 37
        Me.LabelHour.Text = "h"
        Me.LabelHour.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelInfoStatus
        '
        Me.LabelInfoStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoStatus.AutoEllipsis = True
        Me.LabelInfoStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoStatus.Location = New System.Drawing.Point(12, 275)
        Me.LabelInfoStatus.Name = "LabelInfoStatus"
        Me.LabelInfoStatus.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoStatus.TabIndex = 39
        Me.LabelInfoStatus.Text = "Etat de l'activité"
        Me.LabelInfoStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListActivityStatus
        '
        Me.ListActivityStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListActivityStatus.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.ListActivityStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListActivityStatus.FormattingEnabled = True
        Me.ListActivityStatus.Location = New System.Drawing.Point(5, 4)
        Me.ListActivityStatus.Name = "ListActivityStatus"
        Me.ListActivityStatus.Size = New System.Drawing.Size(275, 21)
        Me.ListActivityStatus.TabIndex = 13
        '
        'PanelActivityStstus
        '
        Me.PanelActivityStstus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelActivityStstus.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PanelActivityStstus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelActivityStstus.Controls.Add(Me.ListActivityStatus)
        Me.PanelActivityStstus.Location = New System.Drawing.Point(199, 268)
        Me.PanelActivityStstus.Name = "PanelActivityStstus"
        Me.PanelActivityStstus.Size = New System.Drawing.Size(287, 30)
        Me.PanelActivityStstus.TabIndex = 41
        '
        'ToolBarOffice
        '
        Me.ToolBarOffice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolBarOffice.AutoSize = False
        Me.ToolBarOffice.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBarOffice.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarOffice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarOfficeImportCalendar, Me.ToolBarOfficeImportTask, Me.ToolBarOfficeSeparator1, Me.ToolBarOfficeImportInfo})
        Me.ToolBarOffice.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolBarOffice.Location = New System.Drawing.Point(200, 45)
        Me.ToolBarOffice.Name = "ToolBarOffice"
        Me.ToolBarOffice.Size = New System.Drawing.Size(286, 25)
        Me.ToolBarOffice.TabIndex = 42
        '
        'ToolBarOfficeImportCalendar
        '
        Me.ToolBarOfficeImportCalendar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarOfficeImportCalendar.Image = Global.InstantQuantifier.My.Resources.Resources.OutlookCalendar
        Me.ToolBarOfficeImportCalendar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarOfficeImportCalendar.Name = "ToolBarOfficeImportCalendar"
        Me.ToolBarOfficeImportCalendar.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarOfficeImportCalendar.ToolTipText = "Importer une Activité depuis le Calendrier Outlook de MS Office 2010 et supérieur"
        '
        'ToolBarOfficeImportTask
        '
        Me.ToolBarOfficeImportTask.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarOfficeImportTask.Image = Global.InstantQuantifier.My.Resources.Resources.OulookTask
        Me.ToolBarOfficeImportTask.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarOfficeImportTask.Name = "ToolBarOfficeImportTask"
        Me.ToolBarOfficeImportTask.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarOfficeImportTask.ToolTipText = "Importer une Activité depuis la liste des Tâches Outlook de MS Office 2010 et sup" & _
    "érieur"
        '
        'ToolBarOfficeSeparator1
        '
        Me.ToolBarOfficeSeparator1.Name = "ToolBarOfficeSeparator1"
        Me.ToolBarOfficeSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarOfficeImportInfo
        '
        Me.ToolBarOfficeImportInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarOfficeImportInfo.Image = Global.InstantQuantifier.My.Resources.Resources.MSOffice
        Me.ToolBarOfficeImportInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarOfficeImportInfo.Name = "ToolBarOfficeImportInfo"
        Me.ToolBarOfficeImportInfo.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarOfficeImportInfo.ToolTipText = "Information sur la version de MS Office accessible sur le poste"
        '
        'LabelInfoOffice
        '
        Me.LabelInfoOffice.AutoEllipsis = True
        Me.LabelInfoOffice.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoOffice.Location = New System.Drawing.Point(16, 50)
        Me.LabelInfoOffice.Name = "LabelInfoOffice"
        Me.LabelInfoOffice.Size = New System.Drawing.Size(181, 17)
        Me.LabelInfoOffice.TabIndex = 43
        Me.LabelInfoOffice.Text = "Importer depuis Microsoft Outlook"
        Me.LabelInfoOffice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListActivityAMPM
        '
        Me.ListActivityAMPM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListActivityAMPM.FormattingEnabled = True
        Me.ListActivityAMPM.Items.AddRange(New Object() {"Matin (AM)", "Après-Midi (PM)"})
        Me.ListActivityAMPM.Location = New System.Drawing.Point(240, 128)
        Me.ListActivityAMPM.Name = "ListActivityAMPM"
        Me.ListActivityAMPM.Size = New System.Drawing.Size(103, 21)
        Me.ListActivityAMPM.TabIndex = 5
        '
        'CheckAllDay
        '
        Me.CheckAllDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckAllDay.Location = New System.Drawing.Point(349, 130)
        Me.CheckAllDay.Name = "CheckAllDay"
        Me.CheckAllDay.Size = New System.Drawing.Size(137, 18)
        Me.CheckAllDay.TabIndex = 3
        Me.CheckAllDay.Text = "Journée entière"
        Me.CheckAllDay.UseVisualStyleBackColor = True
        '
        'PictureApplication
        '
        Me.PictureApplication.BackColor = System.Drawing.Color.Transparent
        Me.PictureApplication.Image = CType(resources.GetObject("PictureApplication.Image"), System.Drawing.Image)
        Me.PictureApplication.Location = New System.Drawing.Point(11, 7)
        Me.PictureApplication.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureApplication.Name = "PictureApplication"
        Me.PictureApplication.Size = New System.Drawing.Size(32, 32)
        Me.PictureApplication.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureApplication.TabIndex = 15
        Me.PictureApplication.TabStop = False
        '
        'ActivityForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(495, 386)
        Me.Controls.Add(Me.ButtonAddCustomer)
        Me.Controls.Add(Me.ButtonAddPartner)
        Me.Controls.Add(Me.ButtonAddProject)
        Me.Controls.Add(Me.CheckAllDay)
        Me.Controls.Add(Me.ListActivityAMPM)
        Me.Controls.Add(Me.LabelInfoOffice)
        Me.Controls.Add(Me.ToolBarOffice)
        Me.Controls.Add(Me.PanelActivityStstus)
        Me.Controls.Add(Me.LabelInfoStatus)
        Me.Controls.Add(Me.LabelStartHour)
        Me.Controls.Add(Me.TextActivityMinute)
        Me.Controls.Add(Me.TextActivityHour)
        Me.Controls.Add(Me.LabelHour)
        Me.Controls.Add(Me.LabelMinute)
        Me.Controls.Add(Me.TextActivityStart)
        Me.Controls.Add(Me.ListActivityPartner)
        Me.Controls.Add(Me.LabelInfoPartner)
        Me.Controls.Add(Me.LabelInfoTitle)
        Me.Controls.Add(Me.TextActivityNote)
        Me.Controls.Add(Me.LabelInfoNote)
        Me.Controls.Add(Me.ListActivityProject)
        Me.Controls.Add(Me.LabelInfoProject)
        Me.Controls.Add(Me.ListActivityCustomer)
        Me.Controls.Add(Me.LabelInfoCustomer)
        Me.Controls.Add(Me.LabelInfoTime)
        Me.Controls.Add(Me.ListActivityType)
        Me.Controls.Add(Me.LabelInfoType)
        Me.Controls.Add(Me.DateTimeActivity)
        Me.Controls.Add(Me.LabelInfoDate)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.PictureApplication)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(511, 420)
        Me.Name = "ActivityForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Edition d'une Activité"
        Me.LayoutCommand.ResumeLayout(False)
        Me.PanelActivityStstus.ResumeLayout(False)
        Me.ToolBarOffice.ResumeLayout(False)
        Me.ToolBarOffice.PerformLayout()
        CType(Me.PictureApplication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureApplication As System.Windows.Forms.PictureBox
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelInfoDate As System.Windows.Forms.Label
    Friend WithEvents DateTimeActivity As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelInfoType As System.Windows.Forms.Label
    Friend WithEvents ListActivityType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelInfoTime As System.Windows.Forms.Label
    Friend WithEvents LabelInfoCustomer As System.Windows.Forms.Label
    Friend WithEvents ListActivityCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents ListActivityProject As System.Windows.Forms.ComboBox
    Friend WithEvents LabelInfoProject As System.Windows.Forms.Label
    Friend WithEvents LabelInfoNote As System.Windows.Forms.Label
    Friend WithEvents TextActivityNote As System.Windows.Forms.TextBox
    Friend WithEvents LabelInfoTitle As System.Windows.Forms.Label
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents ListActivityPartner As System.Windows.Forms.ComboBox
    Friend WithEvents LabelInfoPartner As System.Windows.Forms.Label
    Friend WithEvents TextActivityStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TextActivityHour As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TextActivityMinute As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LabelMinute As System.Windows.Forms.Label
    Friend WithEvents LabelHour As System.Windows.Forms.Label
    Friend WithEvents LabelStartHour As System.Windows.Forms.Label
    Friend WithEvents LabelInfoStatus As System.Windows.Forms.Label
    Friend WithEvents ListActivityStatus As System.Windows.Forms.ComboBox
    Friend WithEvents PanelActivityStstus As System.Windows.Forms.Panel
    Friend WithEvents ToolBarOffice As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolBarOfficeImportCalendar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarOfficeImportTask As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabelInfoOffice As System.Windows.Forms.Label
    Friend WithEvents ToolBarOfficeSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolBarOfficeImportInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListActivityAMPM As System.Windows.Forms.ComboBox
    Friend WithEvents CheckAllDay As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAddProject As System.Windows.Forms.Button
    Friend WithEvents ButtonAddPartner As System.Windows.Forms.Button
    Friend WithEvents ButtonAddCustomer As System.Windows.Forms.Button

End Class
