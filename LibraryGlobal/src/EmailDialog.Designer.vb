<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailDialog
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutMail = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckOutlook = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TextPort = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelTimeOut = New System.Windows.Forms.ToolStripLabel()
        Me.TextTimeOut = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.LabelAttachedFile = New System.Windows.Forms.Label()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.TextMessage = New System.Windows.Forms.TextBox()
        Me.TextSubject = New System.Windows.Forms.TextBox()
        Me.LabelSubject = New System.Windows.Forms.Label()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.CheckSSL = New System.Windows.Forms.CheckBox()
        Me.LabelSSL = New System.Windows.Forms.Label()
        Me.LabelSMTP = New System.Windows.Forms.Label()
        Me.TextSMTP = New System.Windows.Forms.TextBox()
        Me.TextLogin = New System.Windows.Forms.TextBox()
        Me.LabelTo = New System.Windows.Forms.Label()
        Me.TextTo = New System.Windows.Forms.TextBox()
        Me.LabelFrom = New System.Windows.Forms.Label()
        Me.TextFrom = New System.Windows.Forms.TextBox()
        Me.LabelLogin = New System.Windows.Forms.Label()
        Me.TextPassword = New System.Windows.Forms.TextBox()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.ToolAttachedFile = New System.Windows.Forms.ToolStrip()
        Me.ButtonAddFile = New System.Windows.Forms.ToolStripButton()
        Me.TextAttachedFile = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LayoutCommand.SuspendLayout()
        Me.TableLayoutMail.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(399, 412)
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
        Me.TableLayoutMail.Controls.Add(Me.CheckOutlook, 1, 0)
        Me.TableLayoutMail.Controls.Add(Me.ToolStrip1, 1, 3)
        Me.TableLayoutMail.Controls.Add(Me.LabelAttachedFile, 0, 11)
        Me.TableLayoutMail.Controls.Add(Me.LabelMessage, 0, 10)
        Me.TableLayoutMail.Controls.Add(Me.TextMessage, 1, 10)
        Me.TableLayoutMail.Controls.Add(Me.TextSubject, 1, 9)
        Me.TableLayoutMail.Controls.Add(Me.LabelSubject, 0, 9)
        Me.TableLayoutMail.Controls.Add(Me.LabelPort, 0, 3)
        Me.TableLayoutMail.Controls.Add(Me.CheckSSL, 1, 2)
        Me.TableLayoutMail.Controls.Add(Me.LabelSSL, 0, 2)
        Me.TableLayoutMail.Controls.Add(Me.LabelSMTP, 0, 1)
        Me.TableLayoutMail.Controls.Add(Me.TextSMTP, 1, 1)
        Me.TableLayoutMail.Controls.Add(Me.TextLogin, 1, 4)
        Me.TableLayoutMail.Controls.Add(Me.LabelTo, 0, 8)
        Me.TableLayoutMail.Controls.Add(Me.TextTo, 1, 8)
        Me.TableLayoutMail.Controls.Add(Me.LabelFrom, 0, 7)
        Me.TableLayoutMail.Controls.Add(Me.TextFrom, 1, 7)
        Me.TableLayoutMail.Controls.Add(Me.LabelLogin, 0, 4)
        Me.TableLayoutMail.Controls.Add(Me.TextPassword, 1, 5)
        Me.TableLayoutMail.Controls.Add(Me.LabelPassword, 0, 5)
        Me.TableLayoutMail.Controls.Add(Me.ToolAttachedFile, 1, 11)
        Me.TableLayoutMail.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutMail.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutMail.Name = "TableLayoutMail"
        Me.TableLayoutMail.RowCount = 12
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.84615!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 46.15385!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutMail.Size = New System.Drawing.Size(602, 405)
        Me.TableLayoutMail.TabIndex = 3
        '
        'CheckOutlook
        '
        Me.CheckOutlook.AutoSize = True
        Me.CheckOutlook.Location = New System.Drawing.Point(159, 3)
        Me.CheckOutlook.Name = "CheckOutlook"
        Me.CheckOutlook.Size = New System.Drawing.Size(226, 17)
        Me.CheckOutlook.TabIndex = 4
        Me.CheckOutlook.Text = "Envoyer l'email via mon MS Office Outlook"
        Me.ToolTipLanguage.SetToolTip(Me.CheckOutlook, "Attention, il ne s'agit pas d'utiliser Outlook Express")
        Me.CheckOutlook.UseVisualStyleBackColor = True
        Me.CheckOutlook.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextPort, Me.ToolStripSeparator1, Me.LabelTimeOut, Me.TextTimeOut, Me.ToolStripLabel2})
        Me.ToolStrip1.Location = New System.Drawing.Point(156, 72)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(446, 26)
        Me.ToolStrip1.TabIndex = 3
        '
        'TextPort
        '
        Me.TextPort.Name = "TextPort"
        Me.TextPort.Size = New System.Drawing.Size(40, 26)
        Me.TextPort.Text = "587"
        Me.TextPort.ToolTipText = "Le port peut différer en fonction des serveurs SMTP : 25, 587, 465 ou ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'LabelTimeOut
        '
        Me.LabelTimeOut.Name = "LabelTimeOut"
        Me.LabelTimeOut.Size = New System.Drawing.Size(89, 23)
        Me.LabelTimeOut.Text = "Délai d'attente :"
        '
        'TextTimeOut
        '
        Me.TextTimeOut.Name = "TextTimeOut"
        Me.TextTimeOut.Size = New System.Drawing.Size(30, 26)
        Me.TextTimeOut.Text = "60"
        Me.TextTimeOut.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextTimeOut.ToolTipText = "Certain serveur nécessite plusieurs dizaines de secondes"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(56, 23)
        Me.ToolStripLabel2.Text = "secondes"
        '
        'LabelAttachedFile
        '
        Me.LabelAttachedFile.AutoEllipsis = True
        Me.LabelAttachedFile.AutoSize = True
        Me.LabelAttachedFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelAttachedFile.Image = CType(resources.GetObject("LabelAttachedFile.Image"), System.Drawing.Image)
        Me.LabelAttachedFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelAttachedFile.Location = New System.Drawing.Point(3, 379)
        Me.LabelAttachedFile.Name = "LabelAttachedFile"
        Me.LabelAttachedFile.Size = New System.Drawing.Size(150, 26)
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
        Me.LabelMessage.Location = New System.Drawing.Point(3, 245)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(150, 13)
        Me.LabelMessage.TabIndex = 10
        Me.LabelMessage.Text = "Contenu du message :"
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextMessage
        '
        Me.TextMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextMessage.Location = New System.Drawing.Point(159, 248)
        Me.TextMessage.Multiline = True
        Me.TextMessage.Name = "TextMessage"
        Me.TextMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextMessage.Size = New System.Drawing.Size(440, 128)
        Me.TextMessage.TabIndex = 9
        '
        'TextSubject
        '
        Me.TextSubject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextSubject.Location = New System.Drawing.Point(159, 222)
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
        Me.LabelSubject.Location = New System.Drawing.Point(3, 219)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(150, 26)
        Me.LabelSubject.TabIndex = 10
        Me.LabelSubject.Text = "Sujet :"
        Me.LabelSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPort
        '
        Me.LabelPort.AutoEllipsis = True
        Me.LabelPort.AutoSize = True
        Me.LabelPort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPort.Location = New System.Drawing.Point(3, 72)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(150, 26)
        Me.LabelPort.TabIndex = 9
        Me.LabelPort.Text = "Numéro de port :"
        Me.LabelPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckSSL
        '
        Me.CheckSSL.AutoSize = True
        Me.CheckSSL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckSSL.Location = New System.Drawing.Point(159, 52)
        Me.CheckSSL.Name = "CheckSSL"
        Me.CheckSSL.Size = New System.Drawing.Size(440, 17)
        Me.CheckSSL.TabIndex = 2
        Me.CheckSSL.Text = "Le serveur requiert une connexion chiffrée (SSL)"
        Me.ToolTipLanguage.SetToolTip(Me.CheckSSL, "La majorité des serveurs nécessitent un accès chiffré")
        Me.CheckSSL.UseVisualStyleBackColor = True
        '
        'LabelSSL
        '
        Me.LabelSSL.AutoEllipsis = True
        Me.LabelSSL.AutoSize = True
        Me.LabelSSL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSSL.Image = CType(resources.GetObject("LabelSSL.Image"), System.Drawing.Image)
        Me.LabelSSL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSSL.Location = New System.Drawing.Point(3, 49)
        Me.LabelSSL.Name = "LabelSSL"
        Me.LabelSSL.Size = New System.Drawing.Size(150, 23)
        Me.LabelSSL.TabIndex = 9
        Me.LabelSSL.Text = "Accès sécurisé :"
        Me.LabelSSL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSMTP
        '
        Me.LabelSMTP.AutoEllipsis = True
        Me.LabelSMTP.AutoSize = True
        Me.LabelSMTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSMTP.Image = CType(resources.GetObject("LabelSMTP.Image"), System.Drawing.Image)
        Me.LabelSMTP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSMTP.Location = New System.Drawing.Point(3, 23)
        Me.LabelSMTP.Name = "LabelSMTP"
        Me.LabelSMTP.Size = New System.Drawing.Size(150, 26)
        Me.LabelSMTP.TabIndex = 4
        Me.LabelSMTP.Text = "Serveur SMTP :"
        Me.LabelSMTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextSMTP
        '
        Me.TextSMTP.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextSMTP.Location = New System.Drawing.Point(159, 26)
        Me.TextSMTP.Name = "TextSMTP"
        Me.TextSMTP.Size = New System.Drawing.Size(169, 20)
        Me.TextSMTP.TabIndex = 1
        Me.TextSMTP.Text = "smtp.gmail.com"
        '
        'TextLogin
        '
        Me.TextLogin.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextLogin.Location = New System.Drawing.Point(159, 101)
        Me.TextLogin.Name = "TextLogin"
        Me.TextLogin.Size = New System.Drawing.Size(169, 20)
        Me.TextLogin.TabIndex = 4
        '
        'LabelTo
        '
        Me.LabelTo.AutoEllipsis = True
        Me.LabelTo.AutoSize = True
        Me.LabelTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTo.Image = CType(resources.GetObject("LabelTo.Image"), System.Drawing.Image)
        Me.LabelTo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTo.Location = New System.Drawing.Point(3, 191)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(150, 28)
        Me.LabelTo.TabIndex = 9
        Me.LabelTo.Text = "Destinataire(s) :"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextTo
        '
        Me.TextTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextTo.Location = New System.Drawing.Point(159, 194)
        Me.TextTo.Name = "TextTo"
        Me.TextTo.Size = New System.Drawing.Size(440, 20)
        Me.TextTo.TabIndex = 7
        '
        'LabelFrom
        '
        Me.LabelFrom.AutoEllipsis = True
        Me.LabelFrom.AutoSize = True
        Me.LabelFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFrom.Image = CType(resources.GetObject("LabelFrom.Image"), System.Drawing.Image)
        Me.LabelFrom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelFrom.Location = New System.Drawing.Point(3, 164)
        Me.LabelFrom.Name = "LabelFrom"
        Me.LabelFrom.Size = New System.Drawing.Size(150, 27)
        Me.LabelFrom.TabIndex = 9
        Me.LabelFrom.Text = "De la part de :"
        Me.LabelFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextFrom
        '
        Me.TextFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextFrom.Location = New System.Drawing.Point(159, 167)
        Me.TextFrom.Name = "TextFrom"
        Me.TextFrom.Size = New System.Drawing.Size(440, 20)
        Me.TextFrom.TabIndex = 6
        Me.TextFrom.Text = "...@gmail.com"
        '
        'LabelLogin
        '
        Me.LabelLogin.AutoEllipsis = True
        Me.LabelLogin.AutoSize = True
        Me.LabelLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLogin.Image = CType(resources.GetObject("LabelLogin.Image"), System.Drawing.Image)
        Me.LabelLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelLogin.Location = New System.Drawing.Point(3, 98)
        Me.LabelLogin.Name = "LabelLogin"
        Me.LabelLogin.Size = New System.Drawing.Size(150, 25)
        Me.LabelLogin.TabIndex = 5
        Me.LabelLogin.Text = "Identifiant serveur :"
        Me.LabelLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPassword
        '
        Me.TextPassword.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextPassword.Location = New System.Drawing.Point(159, 126)
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPassword.Size = New System.Drawing.Size(169, 20)
        Me.TextPassword.TabIndex = 5
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoEllipsis = True
        Me.LabelPassword.AutoSize = True
        Me.LabelPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPassword.Image = CType(resources.GetObject("LabelPassword.Image"), System.Drawing.Image)
        Me.LabelPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPassword.Location = New System.Drawing.Point(3, 123)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(150, 26)
        Me.LabelPassword.TabIndex = 9
        Me.LabelPassword.Text = "Mot-de-Passe :"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolAttachedFile
        '
        Me.ToolAttachedFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolAttachedFile.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolAttachedFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonAddFile, Me.TextAttachedFile})
        Me.ToolAttachedFile.Location = New System.Drawing.Point(156, 379)
        Me.ToolAttachedFile.Name = "ToolAttachedFile"
        Me.ToolAttachedFile.Size = New System.Drawing.Size(446, 26)
        Me.ToolAttachedFile.TabIndex = 11
        Me.ToolAttachedFile.Text = "Barre de commandes Fichier"
        '
        'ButtonAddFile
        '
        Me.ButtonAddFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAddFile.Image = CType(resources.GetObject("ButtonAddFile.Image"), System.Drawing.Image)
        Me.ButtonAddFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAddFile.Name = "ButtonAddFile"
        Me.ButtonAddFile.Size = New System.Drawing.Size(23, 23)
        Me.ButtonAddFile.ToolTipText = "Sélectionne un fichier sur le disque dur qui sera envoyé avec l'email"
        '
        'TextAttachedFile
        '
        Me.TextAttachedFile.AcceptsTab = True
        Me.TextAttachedFile.AutoToolTip = True
        Me.TextAttachedFile.Name = "TextAttachedFile"
        Me.TextAttachedFile.Size = New System.Drawing.Size(400, 26)
        '
        'EmailDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(602, 455)
        Me.Controls.Add(Me.TableLayoutMail)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "EmailDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Envoyer un email"
        Me.LayoutCommand.ResumeLayout(False)
        Me.TableLayoutMail.ResumeLayout(False)
        Me.TableLayoutMail.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolAttachedFile.ResumeLayout(False)
        Me.ToolAttachedFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutMail As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelSMTP As System.Windows.Forms.Label
    Friend WithEvents TextSMTP As System.Windows.Forms.TextBox
    Friend WithEvents TextLogin As System.Windows.Forms.TextBox
    Friend WithEvents LabelLogin As System.Windows.Forms.Label
    Friend WithEvents TextMessage As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents TextPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelFrom As System.Windows.Forms.Label
    Friend WithEvents TextFrom As System.Windows.Forms.TextBox
    Friend WithEvents LabelTo As System.Windows.Forms.Label
    Friend WithEvents TextTo As System.Windows.Forms.TextBox
    Friend WithEvents CheckSSL As System.Windows.Forms.CheckBox
    Friend WithEvents LabelSSL As System.Windows.Forms.Label
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents LabelAttachedFile As System.Windows.Forms.Label
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents TextSubject As System.Windows.Forms.TextBox
    Friend WithEvents ToolAttachedFile As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonAddFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextAttachedFile As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TextPort As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelTimeOut As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextTimeOut As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CheckOutlook As System.Windows.Forms.CheckBox

End Class
