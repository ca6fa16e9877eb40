<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountForm))
        Me.LabelInfoTitle = New System.Windows.Forms.Label()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextPassword = New System.Windows.Forms.TextBox()
        Me.TextGroupName = New System.Windows.Forms.TextBox()
        Me.CheckBaseAdmin = New System.Windows.Forms.CheckBox()
        Me.CheckGroupRead = New System.Windows.Forms.CheckBox()
        Me.LabelLogin = New System.Windows.Forms.Label()
        Me.TextLogin = New System.Windows.Forms.TextBox()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.LabelUser = New System.Windows.Forms.Label()
        Me.TextUser = New System.Windows.Forms.TextBox()
        Me.LabelGroupName = New System.Windows.Forms.Label()
        Me.ZoneUserRight = New System.Windows.Forms.GroupBox()
        Me.TextEmail = New System.Windows.Forms.TextBox()
        Me.LabelEmail = New System.Windows.Forms.Label()
        Me.PictureApplication = New System.Windows.Forms.PictureBox()
        Me.LayoutCommand.SuspendLayout()
        Me.ZoneUserRight.SuspendLayout()
        CType(Me.PictureApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelInfoTitle
        '
        Me.LabelInfoTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelInfoTitle.Location = New System.Drawing.Point(60, 10)
        Me.LabelInfoTitle.Name = "LabelInfoTitle"
        Me.LabelInfoTitle.Size = New System.Drawing.Size(370, 48)
        Me.LabelInfoTitle.TabIndex = 34
        Me.LabelInfoTitle.Text = "Edition des éléments descriptifs d'un Compte d'Activités pour un Utilisateur"
        Me.LabelInfoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(232, 287)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(207, 40)
        Me.LayoutCommand.TabIndex = 33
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
        'TextPassword
        '
        Me.TextPassword.Location = New System.Drawing.Point(198, 113)
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.Size = New System.Drawing.Size(234, 20)
        Me.TextPassword.TabIndex = 2
        Me.ToolTipLanguage.SetToolTip(Me.TextPassword, "Mot de passe d'accès à la base")
        '
        'TextGroupName
        '
        Me.TextGroupName.Location = New System.Drawing.Point(198, 161)
        Me.TextGroupName.Name = "TextGroupName"
        Me.TextGroupName.Size = New System.Drawing.Size(234, 20)
        Me.TextGroupName.TabIndex = 4
        Me.ToolTipLanguage.SetToolTip(Me.TextGroupName, "Groupe d'appartenance optionnel")
        '
        'CheckBaseAdmin
        '
        Me.CheckBaseAdmin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBaseAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBaseAdmin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBaseAdmin.Location = New System.Drawing.Point(17, 52)
        Me.CheckBaseAdmin.Name = "CheckBaseAdmin"
        Me.CheckBaseAdmin.Size = New System.Drawing.Size(385, 18)
        Me.CheckBaseAdmin.TabIndex = 8
        Me.CheckBaseAdmin.Text = "Accès à la modification d'information de la Base Principale"
        Me.ToolTipLanguage.SetToolTip(Me.CheckBaseAdmin, "Autorise des modifications, comme les Listes de Configuration")
        Me.CheckBaseAdmin.UseVisualStyleBackColor = True
        '
        'CheckGroupRead
        '
        Me.CheckGroupRead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckGroupRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckGroupRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckGroupRead.Location = New System.Drawing.Point(17, 29)
        Me.CheckGroupRead.Name = "CheckGroupRead"
        Me.CheckGroupRead.Size = New System.Drawing.Size(385, 17)
        Me.CheckGroupRead.TabIndex = 4
        Me.CheckGroupRead.Text = "Accès en Lecture sur les données des Utilisateurs du Groupe"
        Me.ToolTipLanguage.SetToolTip(Me.CheckGroupRead, "Autorise la Lecture des données des autres membres")
        Me.CheckGroupRead.UseVisualStyleBackColor = True
        '
        'LabelLogin
        '
        Me.LabelLogin.AutoEllipsis = True
        Me.LabelLogin.BackColor = System.Drawing.Color.Transparent
        Me.LabelLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLogin.Location = New System.Drawing.Point(4, 89)
        Me.LabelLogin.Name = "LabelLogin"
        Me.LabelLogin.Size = New System.Drawing.Size(186, 20)
        Me.LabelLogin.TabIndex = 40
        Me.LabelLogin.Text = "Identifiant (Login)"
        Me.LabelLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextLogin
        '
        Me.TextLogin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextLogin.Location = New System.Drawing.Point(198, 89)
        Me.TextLogin.Name = "TextLogin"
        Me.TextLogin.Size = New System.Drawing.Size(234, 20)
        Me.TextLogin.TabIndex = 1
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoEllipsis = True
        Me.LabelPassword.BackColor = System.Drawing.Color.Transparent
        Me.LabelPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPassword.Location = New System.Drawing.Point(4, 113)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(186, 20)
        Me.LabelPassword.TabIndex = 38
        Me.LabelPassword.Text = "Mot de passe principal"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUser
        '
        Me.LabelUser.AutoEllipsis = True
        Me.LabelUser.BackColor = System.Drawing.Color.Transparent
        Me.LabelUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUser.Location = New System.Drawing.Point(4, 65)
        Me.LabelUser.Name = "LabelUser"
        Me.LabelUser.Size = New System.Drawing.Size(186, 20)
        Me.LabelUser.TabIndex = 37
        Me.LabelUser.Text = "Nom complet utilisateur"
        Me.LabelUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextUser
        '
        Me.TextUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextUser.Location = New System.Drawing.Point(198, 65)
        Me.TextUser.Name = "TextUser"
        Me.TextUser.Size = New System.Drawing.Size(234, 20)
        Me.TextUser.TabIndex = 0
        '
        'LabelGroupName
        '
        Me.LabelGroupName.AutoEllipsis = True
        Me.LabelGroupName.BackColor = System.Drawing.Color.Transparent
        Me.LabelGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGroupName.Location = New System.Drawing.Point(6, 161)
        Me.LabelGroupName.Name = "LabelGroupName"
        Me.LabelGroupName.Size = New System.Drawing.Size(184, 20)
        Me.LabelGroupName.TabIndex = 42
        Me.LabelGroupName.Text = "Appartient à un Groupe"
        Me.LabelGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZoneUserRight
        '
        Me.ZoneUserRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZoneUserRight.Controls.Add(Me.CheckBaseAdmin)
        Me.ZoneUserRight.Controls.Add(Me.CheckGroupRead)
        Me.ZoneUserRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZoneUserRight.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ZoneUserRight.Location = New System.Drawing.Point(12, 194)
        Me.ZoneUserRight.Name = "ZoneUserRight"
        Me.ZoneUserRight.Size = New System.Drawing.Size(418, 80)
        Me.ZoneUserRight.TabIndex = 43
        Me.ZoneUserRight.TabStop = False
        Me.ZoneUserRight.Text = " Politiques d'Accès "
        '
        'TextEmail
        '
        Me.TextEmail.Location = New System.Drawing.Point(198, 137)
        Me.TextEmail.Name = "TextEmail"
        Me.TextEmail.Size = New System.Drawing.Size(234, 20)
        Me.TextEmail.TabIndex = 3
        '
        'LabelEmail
        '
        Me.LabelEmail.AutoEllipsis = True
        Me.LabelEmail.BackColor = System.Drawing.Color.Transparent
        Me.LabelEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEmail.Location = New System.Drawing.Point(4, 137)
        Me.LabelEmail.Name = "LabelEmail"
        Me.LabelEmail.Size = New System.Drawing.Size(186, 20)
        Me.LabelEmail.TabIndex = 45
        Me.LabelEmail.Text = "eMail"
        Me.LabelEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureApplication
        '
        Me.PictureApplication.BackColor = System.Drawing.Color.Transparent
        Me.PictureApplication.Image = CType(resources.GetObject("PictureApplication.Image"), System.Drawing.Image)
        Me.PictureApplication.Location = New System.Drawing.Point(9, 10)
        Me.PictureApplication.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureApplication.Name = "PictureApplication"
        Me.PictureApplication.Size = New System.Drawing.Size(48, 48)
        Me.PictureApplication.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureApplication.TabIndex = 32
        Me.PictureApplication.TabStop = False
        '
        'AccountForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(442, 329)
        Me.Controls.Add(Me.TextEmail)
        Me.Controls.Add(Me.LabelEmail)
        Me.Controls.Add(Me.ZoneUserRight)
        Me.Controls.Add(Me.TextGroupName)
        Me.Controls.Add(Me.LabelGroupName)
        Me.Controls.Add(Me.LabelLogin)
        Me.Controls.Add(Me.TextLogin)
        Me.Controls.Add(Me.TextPassword)
        Me.Controls.Add(Me.LabelPassword)
        Me.Controls.Add(Me.LabelUser)
        Me.Controls.Add(Me.TextUser)
        Me.Controls.Add(Me.LabelInfoTitle)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.PictureApplication)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AccountForm"
        Me.Text = "Compte d'Activités Utilisateur"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ZoneUserRight.ResumeLayout(False)
        CType(Me.PictureApplication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelInfoTitle As System.Windows.Forms.Label
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PictureApplication As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LabelLogin As System.Windows.Forms.Label
    Friend WithEvents TextLogin As System.Windows.Forms.TextBox
    Friend WithEvents TextPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents LabelUser As System.Windows.Forms.Label
    Friend WithEvents TextUser As System.Windows.Forms.TextBox
    Friend WithEvents TextGroupName As System.Windows.Forms.TextBox
    Friend WithEvents LabelGroupName As System.Windows.Forms.Label
    Friend WithEvents ZoneUserRight As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBaseAdmin As System.Windows.Forms.CheckBox
    Friend WithEvents CheckGroupRead As System.Windows.Forms.CheckBox
    Friend WithEvents TextEmail As System.Windows.Forms.TextBox
    Friend WithEvents LabelEmail As System.Windows.Forms.Label

End Class
