Partial Class InstantForm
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

    'The controls are declared in the other InstantForm parts; every one of them is created here.
    'Images are blank placeholders.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerInstant = New System.Windows.Forms.Timer(Me.components)
        Me.SplitMain = New System.Windows.Forms.SplitContainer()
        Me.StatusMain = New System.Windows.Forms.StatusStrip()
        Me.ToolMain = New System.Windows.Forms.ToolStrip()
        Me.MenuMain = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuRecentFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuSepRecentFile = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemMainIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayMenuItemLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemListLanguage = New System.Windows.Forms.ToolStripComboBox()
        Me.HelpMenuItemInternet = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolMainNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainAbout = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainExit = New System.Windows.Forms.ToolStripButton()
        Me.LabelStatusInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelStatusDir = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ButtonStatusError = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ButtonStatusAlert = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusTrace = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusTraceActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusTraceDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOptionSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonStatusOpenLastFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusMyDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOptionSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonStatusBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusCheckRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitTreeData = New System.Windows.Forms.SplitContainer()
        Me.TreeViewDatabase = New System.Windows.Forms.TreeView()
        Me.TreeViewActivity = New System.Windows.Forms.TreeView()
        Me.ToolActivityBase = New System.Windows.Forms.ToolStrip()
        Me.ActivityBaseLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ActivityBaseSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActivityBaseButtonAdd = New System.Windows.Forms.ToolStripButton()
        Me.ActivityBaseButtonDelete = New System.Windows.Forms.ToolStripButton()
        Me.ActivityBaseSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActivityBaseButtonUserAdd = New System.Windows.Forms.ToolStripButton()
        Me.ActivityBaseButtonOption = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ActivityBaseButtonOptionPublic = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControlMain = New ControlTabLess.TabLessControl()
        Me.TabPageAbout = New System.Windows.Forms.TabPage()
        Me.TabPageInfo = New System.Windows.Forms.TabPage()
        Me.TabPageProperty = New System.Windows.Forms.TabPage()
        Me.TabPageProfile = New System.Windows.Forms.TabPage()
        Me.TabPageAccount = New System.Windows.Forms.TabPage()
        Me.TabPageActivity = New System.Windows.Forms.TabPage()
        Me.TabPageStat = New System.Windows.Forms.TabPage()
        Me.TabPageSetting = New System.Windows.Forms.TabPage()
        Me.TabPageDatabaseOption = New System.Windows.Forms.TabPage()
        Me.TabPageAdminOption = New System.Windows.Forms.TabPage()
        Me.TabPageTrash = New System.Windows.Forms.TabPage()
        Me.AboutSplitPanel = New System.Windows.Forms.SplitContainer()
        Me.AboutMainPicture = New System.Windows.Forms.PictureBox()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.ApplicationVersion = New System.Windows.Forms.Label()
        Me.ApplicationCopyright = New System.Windows.Forms.Label()
        Me.ApplicationDescription = New System.Windows.Forms.Label()
        Me.LabelNewRelease = New System.Windows.Forms.Label()
        Me.LabelBeta = New System.Windows.Forms.Label()
        Me.WebAbout = New System.Windows.Forms.WebBrowser()
        Me.WebCopyright = New System.Windows.Forms.WebBrowser()
        Me.InfoMainPicture = New System.Windows.Forms.PictureBox()
        Me.InfoButtonHelp = New System.Windows.Forms.Button()
        Me.InfoButtonInfo = New System.Windows.Forms.Button()
        Me.InfoButtonVersion = New System.Windows.Forms.Button()
        Me.InfoButtonDonation = New System.Windows.Forms.Button()
        Me.TabPageInfoManual = New System.Windows.Forms.TabControl()
        Me.TabPageIconHelp = New System.Windows.Forms.TabPage()
        Me.TabPageUserHelp = New System.Windows.Forms.TabPage()
        Me.GroupIconHelpMain = New System.Windows.Forms.GroupBox()
        Me.GroupIconHelpActivity = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.WebBrowserInfo = New System.Windows.Forms.WebBrowser()
        Me.TextPropertyNote = New System.Windows.Forms.TextBox()
        Me.PanelPropertyCommand = New System.Windows.Forms.Panel()
        Me.ButtonOkProperty = New System.Windows.Forms.Button()
        Me.ToolPropertyNote = New System.Windows.Forms.ToolStrip()
        Me.ToolPropertyLabelNote = New System.Windows.Forms.ToolStripLabel()
        Me.ToolNotePropertyFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolNotePropertyDate = New System.Windows.Forms.ToolStripButton()
        Me.ToolNotePropertyHour = New System.Windows.Forms.ToolStripButton()
        Me.PanelPropertyInformation = New System.Windows.Forms.Panel()
        Me.PictureProperty = New System.Windows.Forms.PictureBox()
        Me.LabelPropertyTitle = New System.Windows.Forms.Label()
        Me.TextPropertyTitle = New System.Windows.Forms.TextBox()
        Me.LabelPropertyUser = New System.Windows.Forms.Label()
        Me.TextPropertyUser = New System.Windows.Forms.TextBox()
        Me.LabelPropertyPassword = New System.Windows.Forms.Label()
        Me.TextPropertyPassword = New System.Windows.Forms.TextBox()
        Me.PicturePasswordStrength = New System.Windows.Forms.PictureBox()
        Me.LabelPropertyConfirm = New System.Windows.Forms.Label()
        Me.TextPropertyConfirm = New System.Windows.Forms.TextBox()
        Me.PicturePasswordConfirm = New System.Windows.Forms.PictureBox()
        Me.LabelDateCreate = New System.Windows.Forms.Label()
        Me.LabelDateInfoCreate = New System.Windows.Forms.Label()
        Me.LabelDateChange = New System.Windows.Forms.Label()
        Me.LabelDateInfoChange = New System.Windows.Forms.Label()
        Me.TextProfileNote = New System.Windows.Forms.TextBox()
        Me.PanelProfileCommand = New System.Windows.Forms.Panel()
        Me.ButtonOkProfile = New System.Windows.Forms.Button()
        Me.ToolProfileNote = New System.Windows.Forms.ToolStrip()
        Me.ToolProfileLabelNote = New System.Windows.Forms.ToolStripLabel()
        Me.ToolNoteProfileFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolNoteProfileDate = New System.Windows.Forms.ToolStripButton()
        Me.ToolNoteProfileHour = New System.Windows.Forms.ToolStripButton()
        Me.PanelProfileInformation = New System.Windows.Forms.Panel()
        Me.PictureProfile = New System.Windows.Forms.PictureBox()
        Me.LabelProfileUser = New System.Windows.Forms.Label()
        Me.TextProfileUser = New System.Windows.Forms.TextBox()
        Me.LabelProfileLogin = New System.Windows.Forms.Label()
        Me.TextProfileLogin = New System.Windows.Forms.TextBox()
        Me.LabelProfilePassword = New System.Windows.Forms.Label()
        Me.TextProfilePassword = New System.Windows.Forms.TextBox()
        Me.PicturePasswordStrengthProfile = New System.Windows.Forms.PictureBox()
        Me.LabelProfileConfirm = New System.Windows.Forms.Label()
        Me.TextProfileConfirm = New System.Windows.Forms.TextBox()
        Me.PicturePasswordConfirmProfile = New System.Windows.Forms.PictureBox()
        Me.LabelDateCreateProfile = New System.Windows.Forms.Label()
        Me.LabelDateInfoCreateProfile = New System.Windows.Forms.Label()
        Me.LabelDateChangeProfile = New System.Windows.Forms.Label()
        Me.LabelDateInfoChangeProfile = New System.Windows.Forms.Label()
        Me.ListViewAccount = New System.Windows.Forms.ListView()
        Me.ColumnAccountName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnAccountLogin = New System.Windows.Forms.ColumnHeader()
        Me.ColumnAccountPassword = New System.Windows.Forms.ColumnHeader()
        Me.ColumnAccountEmail = New System.Windows.Forms.ColumnHeader()
        Me.ColumnAccountGroup = New System.Windows.Forms.ColumnHeader()
        Me.ColumnAccountRoleGroupReader = New System.Windows.Forms.ColumnHeader()
        Me.ColumnAccountRoleAdminList = New System.Windows.Forms.ColumnHeader()
        Me.CheckAccessWithPassword = New System.Windows.Forms.CheckBox()
        Me.PanelAccountCommand = New System.Windows.Forms.Panel()
        Me.ButtonAccountSave = New System.Windows.Forms.Button()
        Me.ToolAccount = New System.Windows.Forms.ToolStrip()
        Me.ToolAccountLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonAccountAdd = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAccountChange = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAccountDuplicate = New System.Windows.Forms.ToolStripButton()
        Me.ToolAccountSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonAccountDelete = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAccountClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolAccountSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonAccountExport = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAccountImport = New System.Windows.Forms.ToolStripButton()
        Me.DataGridActivity = New System.Windows.Forms.DataGridView()
        Me.ColumnActDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnActTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnActType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnActCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnActPartner = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnActProject = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnActStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnActNote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LabelInfoActivity = New System.Windows.Forms.Label()
        Me.PanelActivityCommand = New System.Windows.Forms.Panel()
        Me.ButtonActivitySave = New System.Windows.Forms.Button()
        Me.ToolActivity = New System.Windows.Forms.ToolStrip()
        Me.LabelActivityTitle = New System.Windows.Forms.ToolStripLabel()
        Me.TextActivityTitle = New System.Windows.Forms.ToolStripTextBox()
        Me.ButtonActivityAdd = New System.Windows.Forms.ToolStripButton()
        Me.ButtonActivityChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolActivitySeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonActivityMove = New System.Windows.Forms.ToolStripButton()
        Me.ToolActivitySeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonActivityDuplicate = New System.Windows.Forms.ToolStripButton()
        Me.ToolActivitySeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonActivityDelete = New System.Windows.Forms.ToolStripButton()
        Me.ButtonActivityClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolActivitySeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonActivityExport = New System.Windows.Forms.ToolStripButton()
        Me.ButtonActivityImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolActivitySeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonActivitySearch = New System.Windows.Forms.ToolStripButton()
        Me.ButtonActivityCalendarVue = New System.Windows.Forms.ToolStripButton()
        Me.ToolActivitySeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelActivityCount = New System.Windows.Forms.ToolStripLabel()
        Me.ToolActivitySeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonActivityOption = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonActivityOptionCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonActivityOptionPartner = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonActivityOptionProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonActivityOptionStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonActivityOptionNote = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabStatisticActivity = New ControlTabLess.TabLessControl()
        Me.TabStatActivitiesUser = New System.Windows.Forms.TabPage()
        Me.TabUserStatActivitiesResult = New System.Windows.Forms.TabControl()
        Me.ToolUserStat = New System.Windows.Forms.ToolStrip()
        Me.LabelUserStatActivities = New System.Windows.Forms.ToolStripLabel()
        Me.ListUserStatActivities = New System.Windows.Forms.ToolStripComboBox()
        Me.SeparatorUserStat1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonUserStatExport = New System.Windows.Forms.ToolStripButton()
        Me.ButtonUserStatOption = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonUserStatOptionLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonUserStatOptionHideData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionHideChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonUserStatOptionPeriodAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionPeriodStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionPeriodEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonUserStatOptionPeriodAM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionPeriodPM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonUserStatOptionSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonUserStatOptionRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabStatActivitiesType = New System.Windows.Forms.TabPage()
        Me.SplitContainerUserStatType = New System.Windows.Forms.SplitContainer()
        Me.ListUserStatType = New System.Windows.Forms.ListView()
        Me.ColumnStatUserTypeActivity = New System.Windows.Forms.ColumnHeader()
        Me.ColumnStatUserTypeCount = New System.Windows.Forms.ColumnHeader()
        Me.ColumnStatUserTypeHour = New System.Windows.Forms.ColumnHeader()
        Me.ColumnStatUserTypePercent = New System.Windows.Forms.ColumnHeader()
        Me.ChartUserStatType = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabStatActivitiesCustomer = New System.Windows.Forms.TabPage()
        Me.SplitContainerUserStatCustomer = New System.Windows.Forms.SplitContainer()
        Me.ListUserStatCustomer = New System.Windows.Forms.ListView()
        Me.ColumnUserStatCustomerActivity = New System.Windows.Forms.ColumnHeader()
        Me.ColumnStatUserCustomerCount = New System.Windows.Forms.ColumnHeader()
        Me.ColumnStatUserCustomerHour = New System.Windows.Forms.ColumnHeader()
        Me.ColumnStatUserCustomerPercent = New System.Windows.Forms.ColumnHeader()
        Me.ChartUserStatCustomer = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabStatActivitiesPartner = New System.Windows.Forms.TabPage()
        Me.SplitContainerUserStatPartner = New System.Windows.Forms.SplitContainer()
        Me.ListUserStatPartner = New System.Windows.Forms.ListView()
        Me.ColumnUserStatPartnerActivity = New System.Windows.Forms.ColumnHeader()
        Me.ColumnUserStatPartnerCount = New System.Windows.Forms.ColumnHeader()
        Me.ColumnUserStatPartnerHour = New System.Windows.Forms.ColumnHeader()
        Me.ColumnUserStatPartnerPercent = New System.Windows.Forms.ColumnHeader()
        Me.ChartUserStatPartner = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabStatActivitiesProject = New System.Windows.Forms.TabPage()
        Me.SplitContainerUserStatProject = New System.Windows.Forms.SplitContainer()
        Me.ListUserStatProject = New System.Windows.Forms.ListView()
        Me.ColumnUserStatProjectActivity = New System.Windows.Forms.ColumnHeader()
        Me.ColumnUserStatProjectCount = New System.Windows.Forms.ColumnHeader()
        Me.ColumnUserStatProjectHour = New System.Windows.Forms.ColumnHeader()
        Me.ColumnUserStatProjectPercent = New System.Windows.Forms.ColumnHeader()
        Me.ChartUserStatProject = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabStatActivitiesTop = New System.Windows.Forms.TabPage()
        Me.ListTopTen = New System.Windows.Forms.ListView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabControlSetting = New System.Windows.Forms.TabControl()
        Me.PanelSettingCommand = New System.Windows.Forms.Panel()
        Me.ButtonOkSetting = New System.Windows.Forms.Button()
        Me.LabelInfoSetting = New System.Windows.Forms.Label()
        Me.TabPageSettingType = New System.Windows.Forms.TabPage()
        Me.ListSetDefaultType = New System.Windows.Forms.ListView()
        Me.ToolSetDefaultListType = New System.Windows.Forms.ToolStrip()
        Me.ColumnTypeValue = New System.Windows.Forms.ColumnHeader()
        Me.ColumnTypeInitial = New System.Windows.Forms.ColumnHeader()
        Me.ToolSetDefaultListTypeLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolSetDefaultListTypeAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListTypeChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListTypeSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolSetDefaultListTypeDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListTypeClear = New System.Windows.Forms.ToolStripButton()
        Me.TabPageSettingCustomer = New System.Windows.Forms.TabPage()
        Me.ListSetDefaultCustomer = New System.Windows.Forms.ListView()
        Me.ToolSetDefaultListCustomer = New System.Windows.Forms.ToolStrip()
        Me.ColumnCustomerName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnCustomerInitial = New System.Windows.Forms.ColumnHeader()
        Me.ToolSetDefaultListCustomerLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolSetDefaultListCustomerAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListCustomerChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListCustomerSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolSetDefaultListCustomerDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListCustomerClear = New System.Windows.Forms.ToolStripButton()
        Me.TabPageSettingPartner = New System.Windows.Forms.TabPage()
        Me.ListSetDefaultPartner = New System.Windows.Forms.ListView()
        Me.ToolSetDefaultListPartner = New System.Windows.Forms.ToolStrip()
        Me.ColumnPartnerName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnPartnerInitial = New System.Windows.Forms.ColumnHeader()
        Me.ToolSetDefaultListPartnerLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolSetDefaultListPartnerAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListPartnerChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListPartnerSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolSetDefaultListPartnerDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListPartnerClear = New System.Windows.Forms.ToolStripButton()
        Me.TabPageSettingProject = New System.Windows.Forms.TabPage()
        Me.ListSetDefaultProject = New System.Windows.Forms.ListView()
        Me.ToolSetDefaultListProject = New System.Windows.Forms.ToolStrip()
        Me.ColumnProjectName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnProjectInitial = New System.Windows.Forms.ColumnHeader()
        Me.ToolSetDefaultListProjectLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolSetDefaultListProjectAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListProjectChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListProjectSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolSetDefaultListProjectDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolSetDefaultListProjectClear = New System.Windows.Forms.ToolStripButton()
        Me.TabPageSettingStatus = New System.Windows.Forms.TabPage()
        Me.ActivityStatus1Label = New System.Windows.Forms.Label()
        Me.ActivityStatus1Color = New System.Windows.Forms.Panel()
        Me.ActivityStatus1Text = New System.Windows.Forms.TextBox()
        Me.ActivityStatus2Label = New System.Windows.Forms.Label()
        Me.ActivityStatus2Color = New System.Windows.Forms.Panel()
        Me.ActivityStatus2Text = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ActivityStatus3Label = New System.Windows.Forms.Label()
        Me.ActivityStatus3Color = New System.Windows.Forms.Panel()
        Me.ActivityStatus3Text = New System.Windows.Forms.TextBox()
        Me.ActivityStatus4Label = New System.Windows.Forms.Label()
        Me.ActivityStatus4Color = New System.Windows.Forms.Panel()
        Me.ActivityStatus4Text = New System.Windows.Forms.TextBox()
        Me.ActivityStatus5Label = New System.Windows.Forms.Label()
        Me.ActivityStatus5Color = New System.Windows.Forms.Panel()
        Me.ActivityStatus5Text = New System.Windows.Forms.TextBox()
        Me.ActivityStatus6Label = New System.Windows.Forms.Label()
        Me.ActivityStatus6Color = New System.Windows.Forms.Panel()
        Me.ActivityStatus6Text = New System.Windows.Forms.TextBox()
        Me.ActivityStatus7Label = New System.Windows.Forms.Label()
        Me.ActivityStatus7Color = New System.Windows.Forms.Panel()
        Me.ActivityStatus7Text = New System.Windows.Forms.TextBox()
        Me.DatabaseOptionMainPicture = New System.Windows.Forms.PictureBox()
        Me.DatabaseOptionMainLabel = New System.Windows.Forms.Label()
        Me.DatabaseOptionCheckAutoSaving = New System.Windows.Forms.CheckBox()
        Me.DatabaseOptionCheckAutoClose = New System.Windows.Forms.CheckBox()
        Me.DatabaseOptionDurationAutoClose = New System.Windows.Forms.TrackBar()
        Me.DatabaseOptionDurationAutoCloseValue = New System.Windows.Forms.Label()
        Me.DatabaseOptionLabelFont = New System.Windows.Forms.Label()
        Me.DatabaseOptionFontSmall = New System.Windows.Forms.RadioButton()
        Me.DatabaseOptionFontMedium = New System.Windows.Forms.RadioButton()
        Me.DatabaseOptionFontLarge = New System.Windows.Forms.RadioButton()
        Me.DatabaseOptionCheckBackcolor = New System.Windows.Forms.CheckBox()
        Me.DatabaseOptionButtonBackcolor = New System.Windows.Forms.Button()
        Me.DatabaseOptionBackcolorView = New System.Windows.Forms.PictureBox()
        Me.DatabaseOptionPanelCommand = New System.Windows.Forms.Panel()
        Me.DatabaseOptionButtonOk = New System.Windows.Forms.Button()
        Me.AdminOptionMainPicture = New System.Windows.Forms.PictureBox()
        Me.AdminOptionMainLabel = New System.Windows.Forms.Label()
        Me.AdminOptionCheckEncrypt = New System.Windows.Forms.CheckBox()
        Me.AdminOptionCheckFileBackup = New System.Windows.Forms.CheckBox()
        Me.AdminOptionCheckAutoBackup = New System.Windows.Forms.CheckBox()
        Me.AdminOptionNumberAutoBackup = New System.Windows.Forms.TrackBar()
        Me.AdminOptionAutoBackupValue = New System.Windows.Forms.Label()
        Me.AdminOptionCheckAutoBackupMonth = New System.Windows.Forms.CheckBox()
        Me.AdminOptionBackupFolderLabel = New System.Windows.Forms.Label()
        Me.AdminOptionBackupFolderText = New System.Windows.Forms.TextBox()
        Me.AdminOptionBackupFolderButton = New System.Windows.Forms.Button()
        Me.AdminOptionPictureBackupDirConfirm = New System.Windows.Forms.PictureBox()
        Me.AdminOptionPanelCommand = New System.Windows.Forms.Panel()
        Me.AdminOptionButtonOk = New System.Windows.Forms.Button()
        Me.TrashMainPicture = New System.Windows.Forms.PictureBox()
        Me.TrashLabelInformation = New System.Windows.Forms.Label()
        Me.TrashPanelCommand = New System.Windows.Forms.Panel()
        Me.TrashButtonEmpty = New System.Windows.Forms.Button()
        'ToolTipLanguage
        'ImageListTree
        For Each key As String In New String() {"Root", "Main", "Own", "OwnPrivate", "OwnRead", "Group", "ActivityRecord", "Info", "Profile", "Stat", "Option", "Setting", "Property", "Type", "Customer", "Partner", "Project", "Trash", "User", "UserError", "Color", "Custom", "Radio", "Date", "Web", "Login", "Key", "Note", "Quote"}
            Me.ImageListTree.Images.Add(key, New System.Drawing.Bitmap(16, 16))
        Next
        'ImageListIcon
        For index As Integer = 0 To 8
            Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Next
        'TimerInstant
        Me.TimerInstant.Interval = 60000
        Me.TimerInstant.Tag = 1
        'SplitMain
        Me.SplitMain.Name = "SplitMain"
        Me.SplitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitMain.Size = New System.Drawing.Size(900, 526)
        Me.SplitMain.SplitterDistance = 260
        Me.SplitMain.Panel1.Controls.Add(Me.SplitTreeData)
        Me.SplitMain.Panel2.Controls.Add(Me.TabControlMain)
        'StatusMain
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelStatusInfo, Me.LabelStatusDir, Me.ButtonStatusError, Me.ButtonStatusAlert, Me.ButtonStatusTrace})
        'ToolMain
        Me.ToolMain.Name = "ToolMain"
        Me.ToolMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMainNew, Me.ToolMainOpen, Me.ToolMainClose, Me.ToolMainSeparator1, Me.ToolMainHelp, Me.ToolMainAbout, Me.ToolMainSeparator2, Me.ToolMainExit})
        'MenuMain
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.DisplayMenuItem, Me.HelpMenuItem})
        'FileMenuItem
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Text = "&File"
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItemNew, Me.FileMenuItemOpen, Me.FileMenuItemClose, Me.FileMenuItemSep1, Me.FileMenuRecentFile1, Me.FileMenuRecentFile2, Me.FileMenuRecentFile3, Me.FileMenuRecentFile4, Me.FileMenuRecentFile5, Me.FileMenuSepRecentFile, Me.FileMenuItemExit})
        'DisplayMenuItem
        Me.DisplayMenuItem.Name = "DisplayMenuItem"
        Me.DisplayMenuItem.Text = "&Display"
        Me.DisplayMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayMenuItemMainIcon, Me.DisplayMenuItemSep1, Me.DisplayMenuItemLanguage, Me.DisplayMenuItemListLanguage})
        'HelpMenuItem
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Text = "&Help"
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItemInternet, Me.HelpMenuItemSeparator1, Me.HelpMenuItemSystem, Me.HelpMenuItemSeparator2, Me.HelpMenuItemHelp, Me.HelpMenuItemAbout})
        'FileMenuItemNew
        Me.FileMenuItemNew.Name = "FileMenuItemNew"
        Me.FileMenuItemNew.Text = "&New..."
        'FileMenuItemOpen
        Me.FileMenuItemOpen.Name = "FileMenuItemOpen"
        Me.FileMenuItemOpen.Text = "&Open..."
        'FileMenuItemClose
        Me.FileMenuItemClose.Name = "FileMenuItemClose"
        Me.FileMenuItemClose.Text = "&Close"
        'FileMenuItemSep1
        Me.FileMenuItemSep1.Name = "FileMenuItemSep1"
        'FileMenuRecentFile1
        Me.FileMenuRecentFile1.Name = "FileMenuRecentFile1"
        Me.FileMenuRecentFile1.Text = "&1"
        Me.FileMenuRecentFile1.Visible = False
        'FileMenuRecentFile2
        Me.FileMenuRecentFile2.Name = "FileMenuRecentFile2"
        Me.FileMenuRecentFile2.Text = "&2"
        Me.FileMenuRecentFile2.Visible = False
        'FileMenuRecentFile3
        Me.FileMenuRecentFile3.Name = "FileMenuRecentFile3"
        Me.FileMenuRecentFile3.Text = "&3"
        Me.FileMenuRecentFile3.Visible = False
        'FileMenuRecentFile4
        Me.FileMenuRecentFile4.Name = "FileMenuRecentFile4"
        Me.FileMenuRecentFile4.Text = "&4"
        Me.FileMenuRecentFile4.Visible = False
        'FileMenuRecentFile5
        Me.FileMenuRecentFile5.Name = "FileMenuRecentFile5"
        Me.FileMenuRecentFile5.Text = "&5"
        Me.FileMenuRecentFile5.Visible = False
        'FileMenuSepRecentFile
        Me.FileMenuSepRecentFile.Name = "FileMenuSepRecentFile"
        Me.FileMenuSepRecentFile.Visible = False
        'FileMenuItemExit
        Me.FileMenuItemExit.Name = "FileMenuItemExit"
        Me.FileMenuItemExit.Text = "E&xit"
        'DisplayMenuItemMainIcon
        Me.DisplayMenuItemMainIcon.Name = "DisplayMenuItemMainIcon"
        Me.DisplayMenuItemMainIcon.Text = "Main &toolbar"
        Me.DisplayMenuItemMainIcon.Checked = True
        'DisplayMenuItemSep1
        Me.DisplayMenuItemSep1.Name = "DisplayMenuItemSep1"
        'DisplayMenuItemLanguage
        Me.DisplayMenuItemLanguage.Name = "DisplayMenuItemLanguage"
        Me.DisplayMenuItemLanguage.Text = "&Language editor..."
        'DisplayMenuItemListLanguage
        Me.DisplayMenuItemListLanguage.Name = "DisplayMenuItemListLanguage"
        Me.DisplayMenuItemListLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'HelpMenuItemInternet
        Me.HelpMenuItemInternet.Name = "HelpMenuItemInternet"
        Me.HelpMenuItemInternet.Text = "&Internet"
        Me.HelpMenuItemInternet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItemInternetVersion, Me.HelpMenuItemInternetWeb})
        'HelpMenuItemSeparator1
        Me.HelpMenuItemSeparator1.Name = "HelpMenuItemSeparator1"
        'HelpMenuItemSystem
        Me.HelpMenuItemSystem.Name = "HelpMenuItemSystem"
        Me.HelpMenuItemSystem.Text = "&System information"
        'HelpMenuItemSeparator2
        Me.HelpMenuItemSeparator2.Name = "HelpMenuItemSeparator2"
        'HelpMenuItemHelp
        Me.HelpMenuItemHelp.Name = "HelpMenuItemHelp"
        Me.HelpMenuItemHelp.Text = "&Help"
        'HelpMenuItemAbout
        Me.HelpMenuItemAbout.Name = "HelpMenuItemAbout"
        Me.HelpMenuItemAbout.Text = "&About"
        'HelpMenuItemInternetVersion
        Me.HelpMenuItemInternetVersion.Name = "HelpMenuItemInternetVersion"
        Me.HelpMenuItemInternetVersion.Text = "Check for a new &release"
        'HelpMenuItemInternetWeb
        Me.HelpMenuItemInternetWeb.Name = "HelpMenuItemInternetWeb"
        Me.HelpMenuItemInternetWeb.Text = "&Web site"
        'ToolMainNew
        Me.ToolMainNew.Name = "ToolMainNew"
        Me.ToolMainNew.Text = "New"
        'ToolMainOpen
        Me.ToolMainOpen.Name = "ToolMainOpen"
        Me.ToolMainOpen.Text = "Open"
        'ToolMainClose
        Me.ToolMainClose.Name = "ToolMainClose"
        Me.ToolMainClose.Text = "Close"
        'ToolMainSeparator1
        Me.ToolMainSeparator1.Name = "ToolMainSeparator1"
        'ToolMainHelp
        Me.ToolMainHelp.Name = "ToolMainHelp"
        Me.ToolMainHelp.Text = "Help"
        'ToolMainAbout
        Me.ToolMainAbout.Name = "ToolMainAbout"
        Me.ToolMainAbout.Text = "About"
        'ToolMainSeparator2
        Me.ToolMainSeparator2.Name = "ToolMainSeparator2"
        'ToolMainExit
        Me.ToolMainExit.Name = "ToolMainExit"
        Me.ToolMainExit.Text = "Exit"
        'LabelStatusInfo
        Me.LabelStatusInfo.Name = "LabelStatusInfo"
        Me.LabelStatusInfo.Text = ""
        Me.LabelStatusInfo.Spring = True
        Me.LabelStatusInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LabelStatusDir
        Me.LabelStatusDir.Name = "LabelStatusDir"
        Me.LabelStatusDir.Text = ""
        'ButtonStatusError
        Me.ButtonStatusError.Name = "ButtonStatusError"
        Me.ButtonStatusError.Text = "Errors"
        Me.ButtonStatusError.Enabled = False
        'ButtonStatusAlert
        Me.ButtonStatusAlert.Name = "ButtonStatusAlert"
        Me.ButtonStatusAlert.Text = "Unsaved"
        Me.ButtonStatusAlert.Enabled = False
        'ButtonStatusTrace
        Me.ButtonStatusTrace.Name = "ButtonStatusTrace"
        Me.ButtonStatusTrace.Text = "Options"
        Me.ButtonStatusTrace.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonStatusTraceActivate, Me.ButtonStatusTraceDisplay, Me.ButtonStatusOptionSeparator1, Me.ButtonStatusOpenLastFile, Me.ButtonStatusMyDocuments, Me.ButtonStatusOptionSeparator2, Me.ButtonStatusBrowser, Me.ButtonStatusCheckRelease})
        'ButtonStatusTraceActivate
        Me.ButtonStatusTraceActivate.Name = "ButtonStatusTraceActivate"
        Me.ButtonStatusTraceActivate.Text = "Trace activity"
        'ButtonStatusTraceDisplay
        Me.ButtonStatusTraceDisplay.Name = "ButtonStatusTraceDisplay"
        Me.ButtonStatusTraceDisplay.Text = "Display trace"
        'ButtonStatusOptionSeparator1
        Me.ButtonStatusOptionSeparator1.Name = "ButtonStatusOptionSeparator1"
        'ButtonStatusOpenLastFile
        Me.ButtonStatusOpenLastFile.Name = "ButtonStatusOpenLastFile"
        Me.ButtonStatusOpenLastFile.Text = "Open the last database at start"
        Me.ButtonStatusOpenLastFile.Checked = True
        'ButtonStatusMyDocuments
        Me.ButtonStatusMyDocuments.Name = "ButtonStatusMyDocuments"
        Me.ButtonStatusMyDocuments.Text = "Use the documents folder"
        Me.ButtonStatusMyDocuments.Checked = True
        'ButtonStatusOptionSeparator2
        Me.ButtonStatusOptionSeparator2.Name = "ButtonStatusOptionSeparator2"
        'ButtonStatusBrowser
        Me.ButtonStatusBrowser.Name = "ButtonStatusBrowser"
        Me.ButtonStatusBrowser.Text = "Use the default browser"
        Me.ButtonStatusBrowser.Checked = True
        Me.ButtonStatusBrowser.Tag = ""
        'ButtonStatusCheckRelease
        Me.ButtonStatusCheckRelease.Name = "ButtonStatusCheckRelease"
        Me.ButtonStatusCheckRelease.Text = "Check for a new release"
        Me.ButtonStatusCheckRelease.Checked = True
        'SplitTreeData
        Me.SplitTreeData.Name = "SplitTreeData"
        Me.SplitTreeData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitTreeData.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitTreeData.Size = New System.Drawing.Size(260, 526)
        Me.SplitTreeData.SplitterDistance = 250
        Me.SplitTreeData.Visible = False
        Me.SplitTreeData.Panel1.Controls.Add(Me.TreeViewDatabase)
        Me.SplitTreeData.Panel2.Controls.Add(Me.TreeViewActivity)
        Me.SplitTreeData.Panel2.Controls.Add(Me.ToolActivityBase)
        'TreeViewDatabase
        Me.TreeViewDatabase.Name = "TreeViewDatabase"
        Me.TreeViewDatabase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewDatabase.HideSelection = False
        Me.TreeViewDatabase.LabelEdit = True
        Me.TreeViewDatabase.AllowDrop = True
        Me.TreeViewDatabase.ImageList = Me.ImageListTree
        Me.TreeViewDatabase.ShowPlusMinus = False
        'TreeViewActivity
        Me.TreeViewActivity.Name = "TreeViewActivity"
        Me.TreeViewActivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewActivity.HideSelection = False
        Me.TreeViewActivity.LabelEdit = True
        Me.TreeViewActivity.AllowDrop = True
        Me.TreeViewActivity.ImageList = Me.ImageListTree
        'ToolActivityBase
        Me.ToolActivityBase.Name = "ToolActivityBase"
        Me.ToolActivityBase.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolActivityBase.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivityBaseLabel, Me.ActivityBaseSeparator1, Me.ActivityBaseButtonAdd, Me.ActivityBaseButtonDelete, Me.ActivityBaseSeparator2, Me.ActivityBaseButtonUserAdd, Me.ActivityBaseButtonOption})
        'ActivityBaseLabel
        Me.ActivityBaseLabel.Name = "ActivityBaseLabel"
        Me.ActivityBaseLabel.Text = "Activities"
        'ActivityBaseSeparator1
        Me.ActivityBaseSeparator1.Name = "ActivityBaseSeparator1"
        'ActivityBaseButtonAdd
        Me.ActivityBaseButtonAdd.Name = "ActivityBaseButtonAdd"
        Me.ActivityBaseButtonAdd.Text = "Add"
        'ActivityBaseButtonDelete
        Me.ActivityBaseButtonDelete.Name = "ActivityBaseButtonDelete"
        Me.ActivityBaseButtonDelete.Text = "Delete"
        'ActivityBaseSeparator2
        Me.ActivityBaseSeparator2.Name = "ActivityBaseSeparator2"
        'ActivityBaseButtonUserAdd
        Me.ActivityBaseButtonUserAdd.Name = "ActivityBaseButtonUserAdd"
        Me.ActivityBaseButtonUserAdd.Text = "Register"
        'ActivityBaseButtonOption
        Me.ActivityBaseButtonOption.Name = "ActivityBaseButtonOption"
        Me.ActivityBaseButtonOption.Text = "Options"
        Me.ActivityBaseButtonOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivityBaseButtonOptionPublic})
        'ActivityBaseButtonOptionPublic
        Me.ActivityBaseButtonOptionPublic.Name = "ActivityBaseButtonOptionPublic"
        Me.ActivityBaseButtonOptionPublic.Text = "Private"
        AddHandler Me.ActivityBaseButtonOptionPublic.Click, AddressOf Me.ActivityBaseButtonOptionPublic_Click
        'TabControlMain
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.Controls.Add(Me.TabPageAbout)
        Me.TabControlMain.Controls.Add(Me.TabPageInfo)
        Me.TabControlMain.Controls.Add(Me.TabPageProperty)
        Me.TabControlMain.Controls.Add(Me.TabPageProfile)
        Me.TabControlMain.Controls.Add(Me.TabPageAccount)
        Me.TabControlMain.Controls.Add(Me.TabPageActivity)
        Me.TabControlMain.Controls.Add(Me.TabPageStat)
        Me.TabControlMain.Controls.Add(Me.TabPageSetting)
        Me.TabControlMain.Controls.Add(Me.TabPageDatabaseOption)
        Me.TabControlMain.Controls.Add(Me.TabPageAdminOption)
        Me.TabControlMain.Controls.Add(Me.TabPageTrash)
        'TabPageAbout
        Me.TabPageAbout.Name = "TabPageAbout"
        Me.TabPageAbout.Text = "About"
        Me.TabPageAbout.Controls.Add(Me.AboutSplitPanel)
        'TabPageInfo
        Me.TabPageInfo.Name = "TabPageInfo"
        Me.TabPageInfo.Text = "Information"
        Me.TabPageInfo.Padding = New System.Windows.Forms.Padding(0, 80, 0, 0)
        Me.TabPageInfo.Controls.Add(Me.InfoMainPicture)
        Me.TabPageInfo.Controls.Add(Me.InfoButtonHelp)
        Me.TabPageInfo.Controls.Add(Me.InfoButtonInfo)
        Me.TabPageInfo.Controls.Add(Me.InfoButtonVersion)
        Me.TabPageInfo.Controls.Add(Me.InfoButtonDonation)
        Me.TabPageInfo.Controls.Add(Me.TabPageInfoManual)
        'TabPageProperty
        Me.TabPageProperty.Name = "TabPageProperty"
        Me.TabPageProperty.Text = "Properties"
        Me.TabPageProperty.Controls.Add(Me.TextPropertyNote)
        Me.TabPageProperty.Controls.Add(Me.PanelPropertyCommand)
        Me.TabPageProperty.Controls.Add(Me.ToolPropertyNote)
        Me.TabPageProperty.Controls.Add(Me.PanelPropertyInformation)
        'TabPageProfile
        Me.TabPageProfile.Name = "TabPageProfile"
        Me.TabPageProfile.Text = "Profile"
        Me.TabPageProfile.Controls.Add(Me.TextProfileNote)
        Me.TabPageProfile.Controls.Add(Me.PanelProfileCommand)
        Me.TabPageProfile.Controls.Add(Me.ToolProfileNote)
        Me.TabPageProfile.Controls.Add(Me.PanelProfileInformation)
        'TabPageAccount
        Me.TabPageAccount.Name = "TabPageAccount"
        Me.TabPageAccount.Text = "Accounts"
        Me.TabPageAccount.Controls.Add(Me.ListViewAccount)
        Me.TabPageAccount.Controls.Add(Me.PanelAccountCommand)
        Me.TabPageAccount.Controls.Add(Me.ToolAccount)
        'TabPageActivity
        Me.TabPageActivity.Name = "TabPageActivity"
        Me.TabPageActivity.Text = "Activities"
        Me.TabPageActivity.Controls.Add(Me.DataGridActivity)
        Me.TabPageActivity.Controls.Add(Me.LabelInfoActivity)
        Me.TabPageActivity.Controls.Add(Me.PanelActivityCommand)
        Me.TabPageActivity.Controls.Add(Me.ToolActivity)
        'TabPageStat
        Me.TabPageStat.Name = "TabPageStat"
        Me.TabPageStat.Text = "Statistics"
        Me.TabPageStat.Controls.Add(Me.TabStatisticActivity)
        'TabPageSetting
        Me.TabPageSetting.Name = "TabPageSetting"
        Me.TabPageSetting.Text = "Settings"
        Me.TabPageSetting.Controls.Add(Me.TabControlSetting)
        Me.TabPageSetting.Controls.Add(Me.PanelSettingCommand)
        Me.TabPageSetting.Controls.Add(Me.LabelInfoSetting)
        'TabPageDatabaseOption
        Me.TabPageDatabaseOption.Name = "TabPageDatabaseOption"
        Me.TabPageDatabaseOption.Text = "Display options"
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionMainPicture)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionMainLabel)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionCheckAutoSaving)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionCheckAutoClose)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionDurationAutoClose)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionDurationAutoCloseValue)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionLabelFont)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionFontSmall)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionFontMedium)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionFontLarge)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionCheckBackcolor)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionButtonBackcolor)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionBackcolorView)
        Me.TabPageDatabaseOption.Controls.Add(Me.DatabaseOptionPanelCommand)
        'TabPageAdminOption
        Me.TabPageAdminOption.Name = "TabPageAdminOption"
        Me.TabPageAdminOption.Text = "Administration options"
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionMainPicture)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionMainLabel)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionCheckEncrypt)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionCheckFileBackup)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionCheckAutoBackup)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionNumberAutoBackup)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionAutoBackupValue)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionCheckAutoBackupMonth)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionBackupFolderLabel)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionBackupFolderText)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionBackupFolderButton)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionPictureBackupDirConfirm)
        Me.TabPageAdminOption.Controls.Add(Me.AdminOptionPanelCommand)
        'TabPageTrash
        Me.TabPageTrash.Name = "TabPageTrash"
        Me.TabPageTrash.Text = "Trash"
        Me.TabPageTrash.Controls.Add(Me.TrashMainPicture)
        Me.TabPageTrash.Controls.Add(Me.TrashLabelInformation)
        Me.TabPageTrash.Controls.Add(Me.TrashPanelCommand)
        'AboutSplitPanel
        Me.AboutSplitPanel.Name = "AboutSplitPanel"
        Me.AboutSplitPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AboutSplitPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.AboutSplitPanel.Size = New System.Drawing.Size(630, 500)
        Me.AboutSplitPanel.SplitterDistance = 190
        Me.AboutSplitPanel.Panel1.Controls.Add(Me.AboutMainPicture)
        Me.AboutSplitPanel.Panel1.Controls.Add(Me.ApplicationTitle)
        Me.AboutSplitPanel.Panel1.Controls.Add(Me.ApplicationVersion)
        Me.AboutSplitPanel.Panel1.Controls.Add(Me.ApplicationCopyright)
        Me.AboutSplitPanel.Panel1.Controls.Add(Me.ApplicationDescription)
        Me.AboutSplitPanel.Panel1.Controls.Add(Me.LabelNewRelease)
        Me.AboutSplitPanel.Panel1.Controls.Add(Me.LabelBeta)
        Me.AboutSplitPanel.Panel2.Controls.Add(Me.WebAbout)
        Me.AboutSplitPanel.Panel2.Controls.Add(Me.WebCopyright)
        'AboutMainPicture
        Me.AboutMainPicture.Name = "AboutMainPicture"
        Me.AboutMainPicture.Location = New System.Drawing.Point(10, 10)
        Me.AboutMainPicture.Size = New System.Drawing.Size(64, 64)
        'ApplicationTitle
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Text = "Title"
        Me.ApplicationTitle.Location = New System.Drawing.Point(90, 10)
        Me.ApplicationTitle.AutoSize = True
        'ApplicationVersion
        Me.ApplicationVersion.Name = "ApplicationVersion"
        Me.ApplicationVersion.Text = "Version"
        Me.ApplicationVersion.Location = New System.Drawing.Point(90, 35)
        Me.ApplicationVersion.AutoSize = True
        'ApplicationCopyright
        Me.ApplicationCopyright.Name = "ApplicationCopyright"
        Me.ApplicationCopyright.Text = "Copyright"
        Me.ApplicationCopyright.Location = New System.Drawing.Point(90, 60)
        Me.ApplicationCopyright.AutoSize = True
        'ApplicationDescription
        Me.ApplicationDescription.Name = "ApplicationDescription"
        Me.ApplicationDescription.Text = "Records activities and the time spent on them, alone or in a group."
        Me.ApplicationDescription.Location = New System.Drawing.Point(90, 85)
        Me.ApplicationDescription.AutoSize = True
        'LabelNewRelease
        Me.LabelNewRelease.Name = "LabelNewRelease"
        Me.LabelNewRelease.Text = "A new release is available."
        Me.LabelNewRelease.Location = New System.Drawing.Point(90, 110)
        Me.LabelNewRelease.AutoSize = True
        Me.LabelNewRelease.Visible = False
        'LabelBeta
        Me.LabelBeta.Name = "LabelBeta"
        Me.LabelBeta.Text = "Beta"
        Me.LabelBeta.Location = New System.Drawing.Point(90, 135)
        Me.LabelBeta.AutoSize = True
        Me.LabelBeta.Visible = False
        'WebAbout
        Me.WebAbout.Name = "WebAbout"
        Me.WebAbout.Dock = System.Windows.Forms.DockStyle.Fill
        'WebCopyright
        Me.WebCopyright.Name = "WebCopyright"
        Me.WebCopyright.Dock = System.Windows.Forms.DockStyle.Left
        Me.WebCopyright.Size = New System.Drawing.Size(300, 300)
        'InfoMainPicture
        Me.InfoMainPicture.Name = "InfoMainPicture"
        Me.InfoMainPicture.Location = New System.Drawing.Point(10, 10)
        Me.InfoMainPicture.Size = New System.Drawing.Size(64, 64)
        'InfoButtonHelp
        Me.InfoButtonHelp.Name = "InfoButtonHelp"
        Me.InfoButtonHelp.Text = "Help"
        Me.InfoButtonHelp.Location = New System.Drawing.Point(90, 10)
        Me.InfoButtonHelp.Size = New System.Drawing.Size(100, 26)
        'InfoButtonInfo
        Me.InfoButtonInfo.Name = "InfoButtonInfo"
        Me.InfoButtonInfo.Text = "Information"
        Me.InfoButtonInfo.Location = New System.Drawing.Point(200, 10)
        Me.InfoButtonInfo.Size = New System.Drawing.Size(100, 26)
        'InfoButtonVersion
        Me.InfoButtonVersion.Name = "InfoButtonVersion"
        Me.InfoButtonVersion.Text = "Versions"
        Me.InfoButtonVersion.Location = New System.Drawing.Point(310, 10)
        Me.InfoButtonVersion.Size = New System.Drawing.Size(100, 26)
        'InfoButtonDonation
        Me.InfoButtonDonation.Name = "InfoButtonDonation"
        Me.InfoButtonDonation.Text = "Donation"
        Me.InfoButtonDonation.Location = New System.Drawing.Point(420, 10)
        Me.InfoButtonDonation.Size = New System.Drawing.Size(100, 26)
        'TabPageInfoManual
        Me.TabPageInfoManual.Name = "TabPageInfoManual"
        Me.TabPageInfoManual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPageInfoManual.Controls.Add(Me.TabPageIconHelp)
        Me.TabPageInfoManual.Controls.Add(Me.TabPageUserHelp)
        'TabPageIconHelp
        Me.TabPageIconHelp.Name = "TabPageIconHelp"
        Me.TabPageIconHelp.Text = "Icons"
        Me.TabPageIconHelp.Controls.Add(Me.GroupIconHelpMain)
        Me.TabPageIconHelp.Controls.Add(Me.GroupIconHelpActivity)
        'TabPageUserHelp
        Me.TabPageUserHelp.Name = "TabPageUserHelp"
        Me.TabPageUserHelp.Text = "Help"
        Me.TabPageUserHelp.Controls.Add(Me.WebBrowserInfo)
        'GroupIconHelpMain
        Me.GroupIconHelpMain.Name = "GroupIconHelpMain"
        Me.GroupIconHelpMain.Text = "Database"
        Me.GroupIconHelpMain.Location = New System.Drawing.Point(6, 6)
        Me.GroupIconHelpMain.Size = New System.Drawing.Size(280, 270)
        Me.GroupIconHelpMain.Controls.Add(Me.Panel1)
        Me.GroupIconHelpMain.Controls.Add(Me.Panel2)
        Me.GroupIconHelpMain.Controls.Add(Me.Panel3)
        Me.GroupIconHelpMain.Controls.Add(Me.Panel4)
        Me.GroupIconHelpMain.Controls.Add(Me.Panel5)
        Me.GroupIconHelpMain.Controls.Add(Me.Panel6)
        'GroupIconHelpActivity
        Me.GroupIconHelpActivity.Name = "GroupIconHelpActivity"
        Me.GroupIconHelpActivity.Text = "Activities"
        Me.GroupIconHelpActivity.Location = New System.Drawing.Point(296, 6)
        Me.GroupIconHelpActivity.Size = New System.Drawing.Size(280, 230)
        Me.GroupIconHelpActivity.Controls.Add(Me.Panel8)
        Me.GroupIconHelpActivity.Controls.Add(Me.Panel9)
        Me.GroupIconHelpActivity.Controls.Add(Me.Panel10)
        Me.GroupIconHelpActivity.Controls.Add(Me.Panel11)
        Me.GroupIconHelpActivity.Controls.Add(Me.Panel12)
        'Panel1
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(6, 20)
        Me.Panel1.Size = New System.Drawing.Size(268, 36)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        'PictureBox1
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        'Label1
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Database and its properties"
        Me.Label1.Location = New System.Drawing.Point(28, 11)
        Me.Label1.AutoSize = True
        'Panel2
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(6, 60)
        Me.Panel2.Size = New System.Drawing.Size(268, 36)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.Label2)
        'PictureBox2
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        'Label2
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Your profile"
        Me.Label2.Location = New System.Drawing.Point(28, 11)
        Me.Label2.AutoSize = True
        'Panel3
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(6, 100)
        Me.Panel3.Size = New System.Drawing.Size(268, 36)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Controls.Add(Me.Label3)
        'PictureBox3
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        'Label3
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Accounts"
        Me.Label3.Location = New System.Drawing.Point(28, 11)
        Me.Label3.AutoSize = True
        'Panel4
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(6, 140)
        Me.Panel4.Size = New System.Drawing.Size(268, 36)
        Me.Panel4.Controls.Add(Me.PictureBox4)
        Me.Panel4.Controls.Add(Me.Label4)
        'PictureBox4
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        'Label4
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Settings lists"
        Me.Label4.Location = New System.Drawing.Point(28, 11)
        Me.Label4.AutoSize = True
        'Panel5
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(6, 180)
        Me.Panel5.Size = New System.Drawing.Size(268, 36)
        Me.Panel5.Controls.Add(Me.PictureBox5)
        Me.Panel5.Controls.Add(Me.Label5)
        'PictureBox5
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        'Label5
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Options"
        Me.Label5.Location = New System.Drawing.Point(28, 11)
        Me.Label5.AutoSize = True
        'Panel6
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Location = New System.Drawing.Point(6, 220)
        Me.Panel6.Size = New System.Drawing.Size(268, 36)
        Me.Panel6.Controls.Add(Me.PictureBox6)
        Me.Panel6.Controls.Add(Me.Label6)
        'PictureBox6
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        'Label6
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Trash"
        Me.Label6.Location = New System.Drawing.Point(28, 11)
        Me.Label6.AutoSize = True
        'Panel8
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Location = New System.Drawing.Point(6, 20)
        Me.Panel8.Size = New System.Drawing.Size(268, 36)
        Me.Panel8.Controls.Add(Me.PictureBox8)
        Me.Panel8.Controls.Add(Me.Label8)
        'PictureBox8
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        'Label8
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Your own activity table"
        Me.Label8.Location = New System.Drawing.Point(28, 11)
        Me.Label8.AutoSize = True
        'Panel9
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Location = New System.Drawing.Point(6, 60)
        Me.Panel9.Size = New System.Drawing.Size(268, 36)
        Me.Panel9.Controls.Add(Me.PictureBox9)
        Me.Panel9.Controls.Add(Me.Label9)
        'PictureBox9
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        'Label9
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Your private activity table"
        Me.Label9.Location = New System.Drawing.Point(28, 11)
        Me.Label9.AutoSize = True
        'Panel10
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Location = New System.Drawing.Point(6, 100)
        Me.Panel10.Size = New System.Drawing.Size(268, 36)
        Me.Panel10.Controls.Add(Me.PictureBox10)
        Me.Panel10.Controls.Add(Me.Label10)
        'PictureBox10
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        'Label10
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Activity table you can read"
        Me.Label10.Location = New System.Drawing.Point(28, 11)
        Me.Label10.AutoSize = True
        'Panel11
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Location = New System.Drawing.Point(6, 140)
        Me.Panel11.Size = New System.Drawing.Size(268, 36)
        Me.Panel11.Controls.Add(Me.PictureBox11)
        Me.Panel11.Controls.Add(Me.Label11)
        'PictureBox11
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        'Label11
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Activity table of the group"
        Me.Label11.Location = New System.Drawing.Point(28, 11)
        Me.Label11.AutoSize = True
        'Panel12
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Location = New System.Drawing.Point(6, 180)
        Me.Panel12.Size = New System.Drawing.Size(268, 36)
        Me.Panel12.Controls.Add(Me.PictureBox12)
        Me.Panel12.Controls.Add(Me.Label12)
        'PictureBox12
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Location = New System.Drawing.Point(4, 10)
        Me.PictureBox12.Size = New System.Drawing.Size(16, 16)
        'Label12
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Statistics"
        Me.Label12.Location = New System.Drawing.Point(28, 11)
        Me.Label12.AutoSize = True
        'WebBrowserInfo
        Me.WebBrowserInfo.Name = "WebBrowserInfo"
        Me.WebBrowserInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserInfo.Url = New System.Uri("about:blank", System.UriKind.Absolute)
        'TextPropertyNote
        Me.TextPropertyNote.Name = "TextPropertyNote"
        Me.TextPropertyNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextPropertyNote.Multiline = True
        Me.TextPropertyNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        'PanelPropertyCommand
        Me.PanelPropertyCommand.Name = "PanelPropertyCommand"
        Me.PanelPropertyCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelPropertyCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.PanelPropertyCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelPropertyCommand.Controls.Add(Me.ButtonOkProperty)
        'ButtonOkProperty
        Me.ButtonOkProperty.Name = "ButtonOkProperty"
        Me.ButtonOkProperty.Text = "OK"
        Me.ButtonOkProperty.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonOkProperty.Size = New System.Drawing.Size(80, 24)
        Me.ButtonOkProperty.Enabled = False
        'ToolPropertyNote
        Me.ToolPropertyNote.Name = "ToolPropertyNote"
        Me.ToolPropertyNote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolPropertyLabelNote, Me.ToolNotePropertyFile, Me.ToolNotePropertyDate, Me.ToolNotePropertyHour})
        'ToolPropertyLabelNote
        Me.ToolPropertyLabelNote.Name = "ToolPropertyLabelNote"
        Me.ToolPropertyLabelNote.Text = "Note:"
        'ToolNotePropertyFile
        Me.ToolNotePropertyFile.Name = "ToolNotePropertyFile"
        Me.ToolNotePropertyFile.Text = "File"
        'ToolNotePropertyDate
        Me.ToolNotePropertyDate.Name = "ToolNotePropertyDate"
        Me.ToolNotePropertyDate.Text = "Date"
        'ToolNotePropertyHour
        Me.ToolNotePropertyHour.Name = "ToolNotePropertyHour"
        Me.ToolNotePropertyHour.Text = "Hour"
        'PanelPropertyInformation
        Me.PanelPropertyInformation.Name = "PanelPropertyInformation"
        Me.PanelPropertyInformation.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPropertyInformation.Size = New System.Drawing.Size(600, 200)
        Me.PanelPropertyInformation.Controls.Add(Me.PictureProperty)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyTitle)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyTitle)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyUser)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyUser)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyPassword)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyPassword)
        Me.PanelPropertyInformation.Controls.Add(Me.PicturePasswordStrength)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.PicturePasswordConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateCreate)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateInfoCreate)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateChange)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateInfoChange)
        'PictureProperty
        Me.PictureProperty.Name = "PictureProperty"
        Me.PictureProperty.Location = New System.Drawing.Point(10, 10)
        Me.PictureProperty.Size = New System.Drawing.Size(48, 48)
        'LabelPropertyTitle
        Me.LabelPropertyTitle.Name = "LabelPropertyTitle"
        Me.LabelPropertyTitle.Text = "Title:"
        Me.LabelPropertyTitle.Location = New System.Drawing.Point(70, 13)
        Me.LabelPropertyTitle.AutoSize = True
        'TextPropertyTitle
        Me.TextPropertyTitle.Name = "TextPropertyTitle"
        Me.TextPropertyTitle.Location = New System.Drawing.Point(180, 10)
        Me.TextPropertyTitle.Size = New System.Drawing.Size(300, 20)
        'LabelPropertyUser
        Me.LabelPropertyUser.Name = "LabelPropertyUser"
        Me.LabelPropertyUser.Text = "Owner:"
        Me.LabelPropertyUser.Location = New System.Drawing.Point(70, 43)
        Me.LabelPropertyUser.AutoSize = True
        'TextPropertyUser
        Me.TextPropertyUser.Name = "TextPropertyUser"
        Me.TextPropertyUser.Location = New System.Drawing.Point(180, 40)
        Me.TextPropertyUser.Size = New System.Drawing.Size(300, 20)
        'LabelPropertyPassword
        Me.LabelPropertyPassword.Name = "LabelPropertyPassword"
        Me.LabelPropertyPassword.Text = "Password:"
        Me.LabelPropertyPassword.Location = New System.Drawing.Point(70, 73)
        Me.LabelPropertyPassword.AutoSize = True
        'TextPropertyPassword
        Me.TextPropertyPassword.Name = "TextPropertyPassword"
        Me.TextPropertyPassword.Location = New System.Drawing.Point(180, 70)
        Me.TextPropertyPassword.Size = New System.Drawing.Size(300, 20)
        Me.TextPropertyPassword.PasswordChar = "*"c
        'PicturePasswordStrength
        Me.PicturePasswordStrength.Name = "PicturePasswordStrength"
        Me.PicturePasswordStrength.Location = New System.Drawing.Point(490, 72)
        Me.PicturePasswordStrength.Size = New System.Drawing.Size(16, 16)
        'LabelPropertyConfirm
        Me.LabelPropertyConfirm.Name = "LabelPropertyConfirm"
        Me.LabelPropertyConfirm.Text = "Confirm:"
        Me.LabelPropertyConfirm.Location = New System.Drawing.Point(70, 103)
        Me.LabelPropertyConfirm.AutoSize = True
        'TextPropertyConfirm
        Me.TextPropertyConfirm.Name = "TextPropertyConfirm"
        Me.TextPropertyConfirm.Location = New System.Drawing.Point(180, 100)
        Me.TextPropertyConfirm.Size = New System.Drawing.Size(300, 20)
        Me.TextPropertyConfirm.PasswordChar = "*"c
        'PicturePasswordConfirm
        Me.PicturePasswordConfirm.Name = "PicturePasswordConfirm"
        Me.PicturePasswordConfirm.Location = New System.Drawing.Point(490, 102)
        Me.PicturePasswordConfirm.Size = New System.Drawing.Size(16, 16)
        'LabelDateCreate
        Me.LabelDateCreate.Name = "LabelDateCreate"
        Me.LabelDateCreate.Text = "Created:"
        Me.LabelDateCreate.Location = New System.Drawing.Point(70, 133)
        Me.LabelDateCreate.AutoSize = True
        'LabelDateInfoCreate
        Me.LabelDateInfoCreate.Name = "LabelDateInfoCreate"
        Me.LabelDateInfoCreate.Location = New System.Drawing.Point(180, 133)
        Me.LabelDateInfoCreate.AutoSize = True
        'LabelDateChange
        Me.LabelDateChange.Name = "LabelDateChange"
        Me.LabelDateChange.Text = "Changed:"
        Me.LabelDateChange.Location = New System.Drawing.Point(70, 163)
        Me.LabelDateChange.AutoSize = True
        'LabelDateInfoChange
        Me.LabelDateInfoChange.Name = "LabelDateInfoChange"
        Me.LabelDateInfoChange.Location = New System.Drawing.Point(180, 163)
        Me.LabelDateInfoChange.AutoSize = True
        'TextProfileNote
        Me.TextProfileNote.Name = "TextProfileNote"
        Me.TextProfileNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextProfileNote.Multiline = True
        Me.TextProfileNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        'PanelProfileCommand
        Me.PanelProfileCommand.Name = "PanelProfileCommand"
        Me.PanelProfileCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelProfileCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.PanelProfileCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelProfileCommand.Controls.Add(Me.ButtonOkProfile)
        'ButtonOkProfile
        Me.ButtonOkProfile.Name = "ButtonOkProfile"
        Me.ButtonOkProfile.Text = "OK"
        Me.ButtonOkProfile.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonOkProfile.Size = New System.Drawing.Size(80, 24)
        Me.ButtonOkProfile.Enabled = False
        'ToolProfileNote
        Me.ToolProfileNote.Name = "ToolProfileNote"
        Me.ToolProfileNote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolProfileLabelNote, Me.ToolNoteProfileFile, Me.ToolNoteProfileDate, Me.ToolNoteProfileHour})
        'ToolProfileLabelNote
        Me.ToolProfileLabelNote.Name = "ToolProfileLabelNote"
        Me.ToolProfileLabelNote.Text = "Note:"
        'ToolNoteProfileFile
        Me.ToolNoteProfileFile.Name = "ToolNoteProfileFile"
        Me.ToolNoteProfileFile.Text = "File"
        'ToolNoteProfileDate
        Me.ToolNoteProfileDate.Name = "ToolNoteProfileDate"
        Me.ToolNoteProfileDate.Text = "Date"
        'ToolNoteProfileHour
        Me.ToolNoteProfileHour.Name = "ToolNoteProfileHour"
        Me.ToolNoteProfileHour.Text = "Hour"
        'PanelProfileInformation
        Me.PanelProfileInformation.Name = "PanelProfileInformation"
        Me.PanelProfileInformation.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelProfileInformation.Size = New System.Drawing.Size(600, 200)
        Me.PanelProfileInformation.Controls.Add(Me.PictureProfile)
        Me.PanelProfileInformation.Controls.Add(Me.LabelProfileUser)
        Me.PanelProfileInformation.Controls.Add(Me.TextProfileUser)
        Me.PanelProfileInformation.Controls.Add(Me.LabelProfileLogin)
        Me.PanelProfileInformation.Controls.Add(Me.TextProfileLogin)
        Me.PanelProfileInformation.Controls.Add(Me.LabelProfilePassword)
        Me.PanelProfileInformation.Controls.Add(Me.TextProfilePassword)
        Me.PanelProfileInformation.Controls.Add(Me.PicturePasswordStrengthProfile)
        Me.PanelProfileInformation.Controls.Add(Me.LabelProfileConfirm)
        Me.PanelProfileInformation.Controls.Add(Me.TextProfileConfirm)
        Me.PanelProfileInformation.Controls.Add(Me.PicturePasswordConfirmProfile)
        Me.PanelProfileInformation.Controls.Add(Me.LabelDateCreateProfile)
        Me.PanelProfileInformation.Controls.Add(Me.LabelDateInfoCreateProfile)
        Me.PanelProfileInformation.Controls.Add(Me.LabelDateChangeProfile)
        Me.PanelProfileInformation.Controls.Add(Me.LabelDateInfoChangeProfile)
        'PictureProfile
        Me.PictureProfile.Name = "PictureProfile"
        Me.PictureProfile.Location = New System.Drawing.Point(10, 10)
        Me.PictureProfile.Size = New System.Drawing.Size(48, 48)
        'LabelProfileUser
        Me.LabelProfileUser.Name = "LabelProfileUser"
        Me.LabelProfileUser.Text = "Name:"
        Me.LabelProfileUser.Location = New System.Drawing.Point(70, 13)
        Me.LabelProfileUser.AutoSize = True
        'TextProfileUser
        Me.TextProfileUser.Name = "TextProfileUser"
        Me.TextProfileUser.Location = New System.Drawing.Point(180, 10)
        Me.TextProfileUser.Size = New System.Drawing.Size(300, 20)
        'LabelProfileLogin
        Me.LabelProfileLogin.Name = "LabelProfileLogin"
        Me.LabelProfileLogin.Text = "Login:"
        Me.LabelProfileLogin.Location = New System.Drawing.Point(70, 43)
        Me.LabelProfileLogin.AutoSize = True
        'TextProfileLogin
        Me.TextProfileLogin.Name = "TextProfileLogin"
        Me.TextProfileLogin.Location = New System.Drawing.Point(180, 40)
        Me.TextProfileLogin.Size = New System.Drawing.Size(300, 20)
        'LabelProfilePassword
        Me.LabelProfilePassword.Name = "LabelProfilePassword"
        Me.LabelProfilePassword.Text = "Password:"
        Me.LabelProfilePassword.Location = New System.Drawing.Point(70, 73)
        Me.LabelProfilePassword.AutoSize = True
        'TextProfilePassword
        Me.TextProfilePassword.Name = "TextProfilePassword"
        Me.TextProfilePassword.Location = New System.Drawing.Point(180, 70)
        Me.TextProfilePassword.Size = New System.Drawing.Size(300, 20)
        Me.TextProfilePassword.PasswordChar = "*"c
        'PicturePasswordStrengthProfile
        Me.PicturePasswordStrengthProfile.Name = "PicturePasswordStrengthProfile"
        Me.PicturePasswordStrengthProfile.Location = New System.Drawing.Point(490, 72)
        Me.PicturePasswordStrengthProfile.Size = New System.Drawing.Size(16, 16)
        'LabelProfileConfirm
        Me.LabelProfileConfirm.Name = "LabelProfileConfirm"
        Me.LabelProfileConfirm.Text = "Confirm:"
        Me.LabelProfileConfirm.Location = New System.Drawing.Point(70, 103)
        Me.LabelProfileConfirm.AutoSize = True
        'TextProfileConfirm
        Me.TextProfileConfirm.Name = "TextProfileConfirm"
        Me.TextProfileConfirm.Location = New System.Drawing.Point(180, 100)
        Me.TextProfileConfirm.Size = New System.Drawing.Size(300, 20)
        Me.TextProfileConfirm.PasswordChar = "*"c
        'PicturePasswordConfirmProfile
        Me.PicturePasswordConfirmProfile.Name = "PicturePasswordConfirmProfile"
        Me.PicturePasswordConfirmProfile.Location = New System.Drawing.Point(490, 102)
        Me.PicturePasswordConfirmProfile.Size = New System.Drawing.Size(16, 16)
        'LabelDateCreateProfile
        Me.LabelDateCreateProfile.Name = "LabelDateCreateProfile"
        Me.LabelDateCreateProfile.Text = "Created:"
        Me.LabelDateCreateProfile.Location = New System.Drawing.Point(70, 133)
        Me.LabelDateCreateProfile.AutoSize = True
        'LabelDateInfoCreateProfile
        Me.LabelDateInfoCreateProfile.Name = "LabelDateInfoCreateProfile"
        Me.LabelDateInfoCreateProfile.Location = New System.Drawing.Point(180, 133)
        Me.LabelDateInfoCreateProfile.AutoSize = True
        'LabelDateChangeProfile
        Me.LabelDateChangeProfile.Name = "LabelDateChangeProfile"
        Me.LabelDateChangeProfile.Text = "Changed:"
        Me.LabelDateChangeProfile.Location = New System.Drawing.Point(70, 163)
        Me.LabelDateChangeProfile.AutoSize = True
        'LabelDateInfoChangeProfile
        Me.LabelDateInfoChangeProfile.Name = "LabelDateInfoChangeProfile"
        Me.LabelDateInfoChangeProfile.Location = New System.Drawing.Point(180, 163)
        Me.LabelDateInfoChangeProfile.AutoSize = True
        'ListViewAccount
        Me.ListViewAccount.Name = "ListViewAccount"
        Me.ListViewAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewAccount.View = System.Windows.Forms.View.Details
        Me.ListViewAccount.FullRowSelect = True
        Me.ListViewAccount.HideSelection = False
        Me.ListViewAccount.LabelEdit = True
        Me.ListViewAccount.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnAccountName, Me.ColumnAccountLogin, Me.ColumnAccountPassword, Me.ColumnAccountEmail, Me.ColumnAccountGroup, Me.ColumnAccountRoleGroupReader, Me.ColumnAccountRoleAdminList})
        'ColumnAccountName
        Me.ColumnAccountName.Text = "Name"
        Me.ColumnAccountName.Width = 140
        'ColumnAccountLogin
        Me.ColumnAccountLogin.Text = "Login"
        Me.ColumnAccountLogin.Width = 100
        'ColumnAccountPassword
        Me.ColumnAccountPassword.Text = "Password"
        Me.ColumnAccountPassword.Width = 100
        'ColumnAccountEmail
        Me.ColumnAccountEmail.Text = "Email"
        Me.ColumnAccountEmail.Width = 140
        'ColumnAccountGroup
        Me.ColumnAccountGroup.Text = "Group"
        Me.ColumnAccountGroup.Width = 100
        'ColumnAccountRoleGroupReader
        Me.ColumnAccountRoleGroupReader.Text = "Group reader"
        Me.ColumnAccountRoleGroupReader.Width = 90
        'ColumnAccountRoleAdminList
        Me.ColumnAccountRoleAdminList.Text = "List admin"
        Me.ColumnAccountRoleAdminList.Width = 90
        'CheckAccessWithPassword
        Me.CheckAccessWithPassword.Name = "CheckAccessWithPassword"
        Me.CheckAccessWithPassword.Text = "Access with a password"
        Me.CheckAccessWithPassword.Location = New System.Drawing.Point(10, 9)
        Me.CheckAccessWithPassword.AutoSize = True
        'PanelAccountCommand
        Me.PanelAccountCommand.Name = "PanelAccountCommand"
        Me.PanelAccountCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelAccountCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.PanelAccountCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelAccountCommand.Controls.Add(Me.ButtonAccountSave)
        Me.PanelAccountCommand.Controls.Add(Me.CheckAccessWithPassword)
        'ButtonAccountSave
        Me.ButtonAccountSave.Name = "ButtonAccountSave"
        Me.ButtonAccountSave.Text = "Save"
        Me.ButtonAccountSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonAccountSave.Size = New System.Drawing.Size(80, 24)
        Me.ButtonAccountSave.Enabled = False
        'ToolAccount
        Me.ToolAccount.Name = "ToolAccount"
        Me.ToolAccount.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolAccountLabel, Me.ButtonAccountAdd, Me.ButtonAccountChange, Me.ButtonAccountDuplicate, Me.ToolAccountSeparator1, Me.ButtonAccountDelete, Me.ButtonAccountClear, Me.ToolAccountSeparator2, Me.ButtonAccountExport, Me.ButtonAccountImport})
        'ToolAccountLabel
        Me.ToolAccountLabel.Name = "ToolAccountLabel"
        Me.ToolAccountLabel.Text = "Accounts"
        'ButtonAccountAdd
        Me.ButtonAccountAdd.Name = "ButtonAccountAdd"
        Me.ButtonAccountAdd.Text = "Add"
        'ButtonAccountChange
        Me.ButtonAccountChange.Name = "ButtonAccountChange"
        Me.ButtonAccountChange.Text = "Change"
        'ButtonAccountDuplicate
        Me.ButtonAccountDuplicate.Name = "ButtonAccountDuplicate"
        Me.ButtonAccountDuplicate.Text = "Duplicate"
        'ToolAccountSeparator1
        Me.ToolAccountSeparator1.Name = "ToolAccountSeparator1"
        'ButtonAccountDelete
        Me.ButtonAccountDelete.Name = "ButtonAccountDelete"
        Me.ButtonAccountDelete.Text = "Delete"
        'ButtonAccountClear
        Me.ButtonAccountClear.Name = "ButtonAccountClear"
        Me.ButtonAccountClear.Text = "Clear"
        'ToolAccountSeparator2
        Me.ToolAccountSeparator2.Name = "ToolAccountSeparator2"
        'ButtonAccountExport
        Me.ButtonAccountExport.Name = "ButtonAccountExport"
        Me.ButtonAccountExport.Text = "Export"
        'ButtonAccountImport
        Me.ButtonAccountImport.Name = "ButtonAccountImport"
        Me.ButtonAccountImport.Text = "Import"
        'DataGridActivity
        Me.DataGridActivity.Name = "DataGridActivity"
        Me.DataGridActivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridActivity.AllowUserToAddRows = False
        Me.DataGridActivity.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridActivity.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnActDate, Me.ColumnActTime, Me.ColumnActType, Me.ColumnActCustomer, Me.ColumnActPartner, Me.ColumnActProject, Me.ColumnActStatus, Me.ColumnActNote, Me.Id})
        'ColumnActDate
        Me.ColumnActDate.HeaderText = "Date"
        Me.ColumnActDate.Name = "ColumnActDate"
        'ColumnActTime
        Me.ColumnActTime.HeaderText = "Time"
        Me.ColumnActTime.Name = "ColumnActTime"
        'ColumnActType
        Me.ColumnActType.HeaderText = "Type"
        Me.ColumnActType.Name = "ColumnActType"
        'ColumnActCustomer
        Me.ColumnActCustomer.HeaderText = "Customer"
        Me.ColumnActCustomer.Name = "ColumnActCustomer"
        'ColumnActPartner
        Me.ColumnActPartner.HeaderText = "Partner"
        Me.ColumnActPartner.Name = "ColumnActPartner"
        'ColumnActProject
        Me.ColumnActProject.HeaderText = "Project"
        Me.ColumnActProject.Name = "ColumnActProject"
        'ColumnActStatus
        Me.ColumnActStatus.HeaderText = "Status"
        Me.ColumnActStatus.Name = "ColumnActStatus"
        'ColumnActNote
        Me.ColumnActNote.HeaderText = "Note"
        Me.ColumnActNote.Name = "ColumnActNote"
        'Id
        Me.Id.HeaderText = "id"
        Me.Id.Name = "id"
        Me.Id.Visible = False
        'LabelInfoActivity
        Me.LabelInfoActivity.Name = "LabelInfoActivity"
        Me.LabelInfoActivity.Text = ""
        Me.LabelInfoActivity.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelInfoActivity.Visible = False
        'PanelActivityCommand
        Me.PanelActivityCommand.Name = "PanelActivityCommand"
        Me.PanelActivityCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelActivityCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.PanelActivityCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelActivityCommand.Controls.Add(Me.ButtonActivitySave)
        'ButtonActivitySave
        Me.ButtonActivitySave.Name = "ButtonActivitySave"
        Me.ButtonActivitySave.Text = "Save"
        Me.ButtonActivitySave.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonActivitySave.Size = New System.Drawing.Size(80, 24)
        Me.ButtonActivitySave.Enabled = False
        'ToolActivity
        Me.ToolActivity.Name = "ToolActivity"
        Me.ToolActivity.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolActivity.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelActivityTitle, Me.TextActivityTitle, Me.ButtonActivityOption, Me.ToolActivitySeparator7, Me.ButtonActivityAdd, Me.ButtonActivityChange, Me.ToolActivitySeparator1, Me.ButtonActivityMove, Me.ToolActivitySeparator2, Me.ButtonActivityDuplicate, Me.ToolActivitySeparator3, Me.ButtonActivityDelete, Me.ButtonActivityClear, Me.ToolActivitySeparator4, Me.ButtonActivityExport, Me.ButtonActivityImport, Me.ToolActivitySeparator5, Me.ButtonActivitySearch, Me.ButtonActivityCalendarVue, Me.ToolActivitySeparator6, Me.LabelActivityCount})
        'LabelActivityTitle
        Me.LabelActivityTitle.Name = "LabelActivityTitle"
        Me.LabelActivityTitle.Text = "Title:"
        'TextActivityTitle
        Me.TextActivityTitle.Name = "TextActivityTitle"
        Me.TextActivityTitle.AutoSize = False
        Me.TextActivityTitle.Size = New System.Drawing.Size(150, 25)
        'ButtonActivityAdd
        Me.ButtonActivityAdd.Name = "ButtonActivityAdd"
        Me.ButtonActivityAdd.Text = "Add"
        'ButtonActivityChange
        Me.ButtonActivityChange.Name = "ButtonActivityChange"
        Me.ButtonActivityChange.Text = "Change"
        'ToolActivitySeparator1
        Me.ToolActivitySeparator1.Name = "ToolActivitySeparator1"
        'ButtonActivityMove
        Me.ButtonActivityMove.Name = "ButtonActivityMove"
        Me.ButtonActivityMove.Text = "Move"
        'ToolActivitySeparator2
        Me.ToolActivitySeparator2.Name = "ToolActivitySeparator2"
        'ButtonActivityDuplicate
        Me.ButtonActivityDuplicate.Name = "ButtonActivityDuplicate"
        Me.ButtonActivityDuplicate.Text = "Duplicate"
        'ToolActivitySeparator3
        Me.ToolActivitySeparator3.Name = "ToolActivitySeparator3"
        'ButtonActivityDelete
        Me.ButtonActivityDelete.Name = "ButtonActivityDelete"
        Me.ButtonActivityDelete.Text = "Delete"
        'ButtonActivityClear
        Me.ButtonActivityClear.Name = "ButtonActivityClear"
        Me.ButtonActivityClear.Text = "Clear"
        'ToolActivitySeparator4
        Me.ToolActivitySeparator4.Name = "ToolActivitySeparator4"
        'ButtonActivityExport
        Me.ButtonActivityExport.Name = "ButtonActivityExport"
        Me.ButtonActivityExport.Text = "Export"
        'ButtonActivityImport
        Me.ButtonActivityImport.Name = "ButtonActivityImport"
        Me.ButtonActivityImport.Text = "Import"
        'ToolActivitySeparator5
        Me.ToolActivitySeparator5.Name = "ToolActivitySeparator5"
        'ButtonActivitySearch
        Me.ButtonActivitySearch.Name = "ButtonActivitySearch"
        Me.ButtonActivitySearch.Text = "Search"
        'ButtonActivityCalendarVue
        Me.ButtonActivityCalendarVue.Name = "ButtonActivityCalendarVue"
        Me.ButtonActivityCalendarVue.Text = "Calendar"
        'ToolActivitySeparator6
        Me.ToolActivitySeparator6.Name = "ToolActivitySeparator6"
        'LabelActivityCount
        Me.LabelActivityCount.Name = "LabelActivityCount"
        Me.LabelActivityCount.Text = "0"
        'ToolActivitySeparator7
        Me.ToolActivitySeparator7.Name = "ToolActivitySeparator7"
        'ButtonActivityOption
        Me.ButtonActivityOption.Name = "ButtonActivityOption"
        Me.ButtonActivityOption.Text = "Columns"
        Me.ButtonActivityOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonActivityOptionCustomer, Me.ButtonActivityOptionPartner, Me.ButtonActivityOptionProject, Me.ButtonActivityOptionStatus, Me.ButtonActivityOptionNote})
        'ButtonActivityOptionCustomer
        Me.ButtonActivityOptionCustomer.Name = "ButtonActivityOptionCustomer"
        Me.ButtonActivityOptionCustomer.Text = "Customer"
        Me.ButtonActivityOptionCustomer.Checked = True
        'ButtonActivityOptionPartner
        Me.ButtonActivityOptionPartner.Name = "ButtonActivityOptionPartner"
        Me.ButtonActivityOptionPartner.Text = "Partner"
        Me.ButtonActivityOptionPartner.Checked = True
        'ButtonActivityOptionProject
        Me.ButtonActivityOptionProject.Name = "ButtonActivityOptionProject"
        Me.ButtonActivityOptionProject.Text = "Project"
        Me.ButtonActivityOptionProject.Checked = True
        'ButtonActivityOptionStatus
        Me.ButtonActivityOptionStatus.Name = "ButtonActivityOptionStatus"
        Me.ButtonActivityOptionStatus.Text = "Status"
        Me.ButtonActivityOptionStatus.Checked = True
        'ButtonActivityOptionNote
        Me.ButtonActivityOptionNote.Name = "ButtonActivityOptionNote"
        Me.ButtonActivityOptionNote.Text = "Note"
        Me.ButtonActivityOptionNote.Checked = True
        'TabStatisticActivity
        Me.TabStatisticActivity.Name = "TabStatisticActivity"
        Me.TabStatisticActivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabStatisticActivity.Controls.Add(Me.TabStatActivitiesUser)
        'TabStatActivitiesUser
        Me.TabStatActivitiesUser.Name = "TabStatActivitiesUser"
        Me.TabStatActivitiesUser.Text = "User"
        Me.TabStatActivitiesUser.Controls.Add(Me.TabUserStatActivitiesResult)
        Me.TabStatActivitiesUser.Controls.Add(Me.ToolUserStat)
        'TabUserStatActivitiesResult
        Me.TabUserStatActivitiesResult.Name = "TabUserStatActivitiesResult"
        Me.TabUserStatActivitiesResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabUserStatActivitiesResult.Controls.Add(Me.TabStatActivitiesType)
        Me.TabUserStatActivitiesResult.Controls.Add(Me.TabStatActivitiesCustomer)
        Me.TabUserStatActivitiesResult.Controls.Add(Me.TabStatActivitiesPartner)
        Me.TabUserStatActivitiesResult.Controls.Add(Me.TabStatActivitiesProject)
        Me.TabUserStatActivitiesResult.Controls.Add(Me.TabStatActivitiesTop)
        'ToolUserStat
        Me.ToolUserStat.Name = "ToolUserStat"
        Me.ToolUserStat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelUserStatActivities, Me.ListUserStatActivities, Me.SeparatorUserStat1, Me.ButtonUserStatExport, Me.ButtonUserStatOption})
        'LabelUserStatActivities
        Me.LabelUserStatActivities.Name = "LabelUserStatActivities"
        Me.LabelUserStatActivities.Text = "Activities:"
        'ListUserStatActivities
        Me.ListUserStatActivities.Name = "ListUserStatActivities"
        Me.ListUserStatActivities.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListUserStatActivities.Size = New System.Drawing.Size(200, 25)
        'SeparatorUserStat1
        Me.SeparatorUserStat1.Name = "SeparatorUserStat1"
        'ButtonUserStatExport
        Me.ButtonUserStatExport.Name = "ButtonUserStatExport"
        Me.ButtonUserStatExport.Text = "Export"
        'ButtonUserStatOption
        Me.ButtonUserStatOption.Name = "ButtonUserStatOption"
        Me.ButtonUserStatOption.Text = "Options"
        Me.ButtonUserStatOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonUserStatOptionLegend, Me.ButtonUserStatOptionSeparator1, Me.ButtonUserStatOptionHideData, Me.ButtonUserStatOptionHideChart, Me.ButtonUserStatOptionSeparator2, Me.ButtonUserStatOptionPeriodAll, Me.ButtonUserStatOptionPeriodStart, Me.ButtonUserStatOptionPeriodEnd, Me.ButtonUserStatOptionSeparator4, Me.ButtonUserStatOptionPeriodAM, Me.ButtonUserStatOptionPeriodPM, Me.ButtonUserStatOptionSeparator3, Me.ButtonUserStatOptionRefresh})
        'ButtonUserStatOptionLegend
        Me.ButtonUserStatOptionLegend.Name = "ButtonUserStatOptionLegend"
        Me.ButtonUserStatOptionLegend.Text = "Legend"
        Me.ButtonUserStatOptionLegend.Checked = True
        'ButtonUserStatOptionSeparator1
        Me.ButtonUserStatOptionSeparator1.Name = "ButtonUserStatOptionSeparator1"
        'ButtonUserStatOptionHideData
        Me.ButtonUserStatOptionHideData.Name = "ButtonUserStatOptionHideData"
        Me.ButtonUserStatOptionHideData.Text = "Hide the data"
        AddHandler Me.ButtonUserStatOptionHideData.Click, AddressOf Me.ButtonUserStatOptionHideData_Click
        'ButtonUserStatOptionHideChart
        Me.ButtonUserStatOptionHideChart.Name = "ButtonUserStatOptionHideChart"
        Me.ButtonUserStatOptionHideChart.Text = "Hide the chart"
        AddHandler Me.ButtonUserStatOptionHideChart.Click, AddressOf Me.ButtonUserStatOptionHideChart_Click
        'ButtonUserStatOptionSeparator2
        Me.ButtonUserStatOptionSeparator2.Name = "ButtonUserStatOptionSeparator2"
        'ButtonUserStatOptionPeriodAll
        Me.ButtonUserStatOptionPeriodAll.Name = "ButtonUserStatOptionPeriodAll"
        Me.ButtonUserStatOptionPeriodAll.Text = "All the period"
        Me.ButtonUserStatOptionPeriodAll.Checked = True
        AddHandler Me.ButtonUserStatOptionPeriodAll.Click, AddressOf Me.ButtonUserStatOptionPeriodAll_Click
        'ButtonUserStatOptionPeriodStart
        Me.ButtonUserStatOptionPeriodStart.Name = "ButtonUserStatOptionPeriodStart"
        Me.ButtonUserStatOptionPeriodStart.Text = "Start:"
        Me.ButtonUserStatOptionPeriodStart.Enabled = False
        AddHandler Me.ButtonUserStatOptionPeriodStart.Click, AddressOf Me.ButtonUserStatOptionPeriodStart_Click
        'ButtonUserStatOptionPeriodEnd
        Me.ButtonUserStatOptionPeriodEnd.Name = "ButtonUserStatOptionPeriodEnd"
        Me.ButtonUserStatOptionPeriodEnd.Text = "End:"
        Me.ButtonUserStatOptionPeriodEnd.Enabled = False
        AddHandler Me.ButtonUserStatOptionPeriodEnd.Click, AddressOf Me.ButtonUserStatOptionPeriodEnd_Click
        'ButtonUserStatOptionSeparator4
        Me.ButtonUserStatOptionSeparator4.Name = "ButtonUserStatOptionSeparator4"
        'ButtonUserStatOptionPeriodAM
        Me.ButtonUserStatOptionPeriodAM.Name = "ButtonUserStatOptionPeriodAM"
        Me.ButtonUserStatOptionPeriodAM.Text = "AM"
        Me.ButtonUserStatOptionPeriodAM.Checked = True
        'ButtonUserStatOptionPeriodPM
        Me.ButtonUserStatOptionPeriodPM.Name = "ButtonUserStatOptionPeriodPM"
        Me.ButtonUserStatOptionPeriodPM.Text = "PM"
        Me.ButtonUserStatOptionPeriodPM.Checked = True
        'ButtonUserStatOptionSeparator3
        Me.ButtonUserStatOptionSeparator3.Name = "ButtonUserStatOptionSeparator3"
        'ButtonUserStatOptionRefresh
        Me.ButtonUserStatOptionRefresh.Name = "ButtonUserStatOptionRefresh"
        Me.ButtonUserStatOptionRefresh.Text = "Refresh"
        'TabStatActivitiesType
        Me.TabStatActivitiesType.Name = "TabStatActivitiesType"
        Me.TabStatActivitiesType.Text = "Type"
        Me.TabStatActivitiesType.Controls.Add(Me.SplitContainerUserStatType)
        'SplitContainerUserStatType
        Me.SplitContainerUserStatType.Name = "SplitContainerUserStatType"
        Me.SplitContainerUserStatType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerUserStatType.Size = New System.Drawing.Size(600, 400)
        Me.SplitContainerUserStatType.SplitterDistance = 300
        Me.SplitContainerUserStatType.Panel1.Controls.Add(Me.ListUserStatType)
        Me.SplitContainerUserStatType.Panel2.Controls.Add(Me.ChartUserStatType)
        'ListUserStatType
        Me.ListUserStatType.Name = "ListUserStatType"
        Me.ListUserStatType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListUserStatType.View = System.Windows.Forms.View.Details
        Me.ListUserStatType.FullRowSelect = True
        Me.ListUserStatType.HideSelection = False
        Me.ListUserStatType.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnStatUserTypeActivity, Me.ColumnStatUserTypeCount, Me.ColumnStatUserTypeHour, Me.ColumnStatUserTypePercent})
        Me.ListUserStatType.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupData", "Data"))
        Me.ListUserStatType.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupTotal", "Total"))
        'ColumnStatUserTypeActivity
        Me.ColumnStatUserTypeActivity.Text = "Activity"
        Me.ColumnStatUserTypeActivity.Width = 150
        'ColumnStatUserTypeCount
        Me.ColumnStatUserTypeCount.Text = "Count"
        Me.ColumnStatUserTypeCount.Width = 60
        'ColumnStatUserTypeHour
        Me.ColumnStatUserTypeHour.Text = "Hour"
        Me.ColumnStatUserTypeHour.Width = 60
        'ColumnStatUserTypePercent
        Me.ColumnStatUserTypePercent.Text = "Percent"
        Me.ColumnStatUserTypePercent.Width = 60
        'ChartUserStatType
        Me.ChartUserStatType.Name = "ChartUserStatType"
        Me.ChartUserStatType.Dock = System.Windows.Forms.DockStyle.Fill
        'TabStatActivitiesCustomer
        Me.TabStatActivitiesCustomer.Name = "TabStatActivitiesCustomer"
        Me.TabStatActivitiesCustomer.Text = "Customer"
        Me.TabStatActivitiesCustomer.Controls.Add(Me.SplitContainerUserStatCustomer)
        'SplitContainerUserStatCustomer
        Me.SplitContainerUserStatCustomer.Name = "SplitContainerUserStatCustomer"
        Me.SplitContainerUserStatCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerUserStatCustomer.Size = New System.Drawing.Size(600, 400)
        Me.SplitContainerUserStatCustomer.SplitterDistance = 300
        Me.SplitContainerUserStatCustomer.Panel1.Controls.Add(Me.ListUserStatCustomer)
        Me.SplitContainerUserStatCustomer.Panel2.Controls.Add(Me.ChartUserStatCustomer)
        'ListUserStatCustomer
        Me.ListUserStatCustomer.Name = "ListUserStatCustomer"
        Me.ListUserStatCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListUserStatCustomer.View = System.Windows.Forms.View.Details
        Me.ListUserStatCustomer.FullRowSelect = True
        Me.ListUserStatCustomer.HideSelection = False
        Me.ListUserStatCustomer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnUserStatCustomerActivity, Me.ColumnStatUserCustomerCount, Me.ColumnStatUserCustomerHour, Me.ColumnStatUserCustomerPercent})
        Me.ListUserStatCustomer.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupData", "Data"))
        Me.ListUserStatCustomer.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupTotal", "Total"))
        'ColumnUserStatCustomerActivity
        Me.ColumnUserStatCustomerActivity.Text = "Activity"
        Me.ColumnUserStatCustomerActivity.Width = 150
        'ColumnStatUserCustomerCount
        Me.ColumnStatUserCustomerCount.Text = "Count"
        Me.ColumnStatUserCustomerCount.Width = 60
        'ColumnStatUserCustomerHour
        Me.ColumnStatUserCustomerHour.Text = "Hour"
        Me.ColumnStatUserCustomerHour.Width = 60
        'ColumnStatUserCustomerPercent
        Me.ColumnStatUserCustomerPercent.Text = "Percent"
        Me.ColumnStatUserCustomerPercent.Width = 60
        'ChartUserStatCustomer
        Me.ChartUserStatCustomer.Name = "ChartUserStatCustomer"
        Me.ChartUserStatCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        'TabStatActivitiesPartner
        Me.TabStatActivitiesPartner.Name = "TabStatActivitiesPartner"
        Me.TabStatActivitiesPartner.Text = "Partner"
        Me.TabStatActivitiesPartner.Controls.Add(Me.SplitContainerUserStatPartner)
        Me.TabStatActivitiesPartner.Controls.Add(Me.ListView1)
        Me.TabStatActivitiesPartner.Controls.Add(Me.Chart1)
        'SplitContainerUserStatPartner
        Me.SplitContainerUserStatPartner.Name = "SplitContainerUserStatPartner"
        Me.SplitContainerUserStatPartner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerUserStatPartner.Size = New System.Drawing.Size(600, 400)
        Me.SplitContainerUserStatPartner.SplitterDistance = 300
        Me.SplitContainerUserStatPartner.Panel1.Controls.Add(Me.ListUserStatPartner)
        Me.SplitContainerUserStatPartner.Panel2.Controls.Add(Me.ChartUserStatPartner)
        'ListUserStatPartner
        Me.ListUserStatPartner.Name = "ListUserStatPartner"
        Me.ListUserStatPartner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListUserStatPartner.View = System.Windows.Forms.View.Details
        Me.ListUserStatPartner.FullRowSelect = True
        Me.ListUserStatPartner.HideSelection = False
        Me.ListUserStatPartner.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnUserStatPartnerActivity, Me.ColumnUserStatPartnerCount, Me.ColumnUserStatPartnerHour, Me.ColumnUserStatPartnerPercent})
        Me.ListUserStatPartner.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupData", "Data"))
        Me.ListUserStatPartner.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupTotal", "Total"))
        'ColumnUserStatPartnerActivity
        Me.ColumnUserStatPartnerActivity.Text = "Activity"
        Me.ColumnUserStatPartnerActivity.Width = 150
        'ColumnUserStatPartnerCount
        Me.ColumnUserStatPartnerCount.Text = "Count"
        Me.ColumnUserStatPartnerCount.Width = 60
        'ColumnUserStatPartnerHour
        Me.ColumnUserStatPartnerHour.Text = "Hour"
        Me.ColumnUserStatPartnerHour.Width = 60
        'ColumnUserStatPartnerPercent
        Me.ColumnUserStatPartnerPercent.Text = "Percent"
        Me.ColumnUserStatPartnerPercent.Width = 60
        'ChartUserStatPartner
        Me.ChartUserStatPartner.Name = "ChartUserStatPartner"
        Me.ChartUserStatPartner.Dock = System.Windows.Forms.DockStyle.Fill
        'TabStatActivitiesProject
        Me.TabStatActivitiesProject.Name = "TabStatActivitiesProject"
        Me.TabStatActivitiesProject.Text = "Project"
        Me.TabStatActivitiesProject.Controls.Add(Me.SplitContainerUserStatProject)
        Me.TabStatActivitiesProject.Controls.Add(Me.ListView3)
        Me.TabStatActivitiesProject.Controls.Add(Me.Chart3)
        'SplitContainerUserStatProject
        Me.SplitContainerUserStatProject.Name = "SplitContainerUserStatProject"
        Me.SplitContainerUserStatProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerUserStatProject.Size = New System.Drawing.Size(600, 400)
        Me.SplitContainerUserStatProject.SplitterDistance = 300
        Me.SplitContainerUserStatProject.Panel1.Controls.Add(Me.ListUserStatProject)
        Me.SplitContainerUserStatProject.Panel2.Controls.Add(Me.ChartUserStatProject)
        'ListUserStatProject
        Me.ListUserStatProject.Name = "ListUserStatProject"
        Me.ListUserStatProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListUserStatProject.View = System.Windows.Forms.View.Details
        Me.ListUserStatProject.FullRowSelect = True
        Me.ListUserStatProject.HideSelection = False
        Me.ListUserStatProject.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnUserStatProjectActivity, Me.ColumnUserStatProjectCount, Me.ColumnUserStatProjectHour, Me.ColumnUserStatProjectPercent})
        Me.ListUserStatProject.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupData", "Data"))
        Me.ListUserStatProject.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupTotal", "Total"))
        'ColumnUserStatProjectActivity
        Me.ColumnUserStatProjectActivity.Text = "Activity"
        Me.ColumnUserStatProjectActivity.Width = 150
        'ColumnUserStatProjectCount
        Me.ColumnUserStatProjectCount.Text = "Count"
        Me.ColumnUserStatProjectCount.Width = 60
        'ColumnUserStatProjectHour
        Me.ColumnUserStatProjectHour.Text = "Hour"
        Me.ColumnUserStatProjectHour.Width = 60
        'ColumnUserStatProjectPercent
        Me.ColumnUserStatProjectPercent.Text = "Percent"
        Me.ColumnUserStatProjectPercent.Width = 60
        'ChartUserStatProject
        Me.ChartUserStatProject.Name = "ChartUserStatProject"
        Me.ChartUserStatProject.Dock = System.Windows.Forms.DockStyle.Fill
        'TabStatActivitiesTop
        Me.TabStatActivitiesTop.Name = "TabStatActivitiesTop"
        Me.TabStatActivitiesTop.Text = "Top ten"
        Me.TabStatActivitiesTop.Controls.Add(Me.ListTopTen)
        'ListTopTen
        Me.ListTopTen.Name = "ListTopTen"
        Me.ListTopTen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListTopTen.View = System.Windows.Forms.View.Details
        Me.ListTopTen.FullRowSelect = True
        Me.ListTopTen.HideSelection = False
        Me.ListTopTen.Groups.Add(New System.Windows.Forms.ListViewGroup("GroupTop", "Top ten"))
        'ListView1
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Visible = False
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        'ColumnHeader1
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 60
        'ColumnHeader2
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 60
        'ColumnHeader3
        Me.ColumnHeader3.Text = ""
        Me.ColumnHeader3.Width = 60
        'Chart1
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Visible = False
        'ListView3
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Visible = False
        Me.ListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        'ColumnHeader7
        Me.ColumnHeader7.Text = ""
        Me.ColumnHeader7.Width = 60
        'ColumnHeader8
        Me.ColumnHeader8.Text = ""
        Me.ColumnHeader8.Width = 60
        'ColumnHeader9
        Me.ColumnHeader9.Text = ""
        Me.ColumnHeader9.Width = 60
        'Chart3
        Me.Chart3.Name = "Chart3"
        Me.Chart3.Visible = False
        'TabControlSetting
        Me.TabControlSetting.Name = "TabControlSetting"
        Me.TabControlSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlSetting.Controls.Add(Me.TabPageSettingType)
        Me.TabControlSetting.Controls.Add(Me.TabPageSettingCustomer)
        Me.TabControlSetting.Controls.Add(Me.TabPageSettingPartner)
        Me.TabControlSetting.Controls.Add(Me.TabPageSettingProject)
        Me.TabControlSetting.Controls.Add(Me.TabPageSettingStatus)
        'PanelSettingCommand
        Me.PanelSettingCommand.Name = "PanelSettingCommand"
        Me.PanelSettingCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelSettingCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.PanelSettingCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelSettingCommand.Controls.Add(Me.ButtonOkSetting)
        'ButtonOkSetting
        Me.ButtonOkSetting.Name = "ButtonOkSetting"
        Me.ButtonOkSetting.Text = "OK"
        Me.ButtonOkSetting.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonOkSetting.Size = New System.Drawing.Size(80, 24)
        Me.ButtonOkSetting.Enabled = False
        'LabelInfoSetting
        Me.LabelInfoSetting.Name = "LabelInfoSetting"
        Me.LabelInfoSetting.Text = "The settings have changed: press OK to record them."
        Me.LabelInfoSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelInfoSetting.Visible = False
        'TabPageSettingType
        Me.TabPageSettingType.Name = "TabPageSettingType"
        Me.TabPageSettingType.Text = "Types"
        Me.TabPageSettingType.Controls.Add(Me.ListSetDefaultType)
        Me.TabPageSettingType.Controls.Add(Me.ToolSetDefaultListType)
        'ListSetDefaultType
        Me.ListSetDefaultType.Name = "ListSetDefaultType"
        Me.ListSetDefaultType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListSetDefaultType.View = System.Windows.Forms.View.Details
        Me.ListSetDefaultType.FullRowSelect = True
        Me.ListSetDefaultType.HideSelection = False
        Me.ListSetDefaultType.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnTypeValue, Me.ColumnTypeInitial})
        'ToolSetDefaultListType
        Me.ToolSetDefaultListType.Name = "ToolSetDefaultListType"
        Me.ToolSetDefaultListType.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolSetDefaultListTypeLabel, Me.ToolSetDefaultListTypeAdd, Me.ToolSetDefaultListTypeChange, Me.ToolSetDefaultListTypeSeparator, Me.ToolSetDefaultListTypeDelete, Me.ToolSetDefaultListTypeClear})
        'ColumnTypeValue
        Me.ColumnTypeValue.Text = "Value"
        Me.ColumnTypeValue.Width = 200
        'ColumnTypeInitial
        Me.ColumnTypeInitial.Text = "Initial"
        Me.ColumnTypeInitial.Width = 80
        'ToolSetDefaultListTypeLabel
        Me.ToolSetDefaultListTypeLabel.Name = "ToolSetDefaultListTypeLabel"
        Me.ToolSetDefaultListTypeLabel.Text = "Types"
        'ToolSetDefaultListTypeAdd
        Me.ToolSetDefaultListTypeAdd.Name = "ToolSetDefaultListTypeAdd"
        Me.ToolSetDefaultListTypeAdd.Text = "Add"
        'ToolSetDefaultListTypeChange
        Me.ToolSetDefaultListTypeChange.Name = "ToolSetDefaultListTypeChange"
        Me.ToolSetDefaultListTypeChange.Text = "Change"
        'ToolSetDefaultListTypeSeparator
        Me.ToolSetDefaultListTypeSeparator.Name = "ToolSetDefaultListTypeSeparator"
        'ToolSetDefaultListTypeDelete
        Me.ToolSetDefaultListTypeDelete.Name = "ToolSetDefaultListTypeDelete"
        Me.ToolSetDefaultListTypeDelete.Text = "Delete"
        'ToolSetDefaultListTypeClear
        Me.ToolSetDefaultListTypeClear.Name = "ToolSetDefaultListTypeClear"
        Me.ToolSetDefaultListTypeClear.Text = "Clear"
        'TabPageSettingCustomer
        Me.TabPageSettingCustomer.Name = "TabPageSettingCustomer"
        Me.TabPageSettingCustomer.Text = "Customers"
        Me.TabPageSettingCustomer.Controls.Add(Me.ListSetDefaultCustomer)
        Me.TabPageSettingCustomer.Controls.Add(Me.ToolSetDefaultListCustomer)
        'ListSetDefaultCustomer
        Me.ListSetDefaultCustomer.Name = "ListSetDefaultCustomer"
        Me.ListSetDefaultCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListSetDefaultCustomer.View = System.Windows.Forms.View.Details
        Me.ListSetDefaultCustomer.FullRowSelect = True
        Me.ListSetDefaultCustomer.HideSelection = False
        Me.ListSetDefaultCustomer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnCustomerName, Me.ColumnCustomerInitial})
        'ToolSetDefaultListCustomer
        Me.ToolSetDefaultListCustomer.Name = "ToolSetDefaultListCustomer"
        Me.ToolSetDefaultListCustomer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolSetDefaultListCustomerLabel, Me.ToolSetDefaultListCustomerAdd, Me.ToolSetDefaultListCustomerChange, Me.ToolSetDefaultListCustomerSeparator1, Me.ToolSetDefaultListCustomerDelete, Me.ToolSetDefaultListCustomerClear})
        'ColumnCustomerName
        Me.ColumnCustomerName.Text = "Name"
        Me.ColumnCustomerName.Width = 200
        'ColumnCustomerInitial
        Me.ColumnCustomerInitial.Text = "Initial"
        Me.ColumnCustomerInitial.Width = 80
        'ToolSetDefaultListCustomerLabel
        Me.ToolSetDefaultListCustomerLabel.Name = "ToolSetDefaultListCustomerLabel"
        Me.ToolSetDefaultListCustomerLabel.Text = "Customers"
        'ToolSetDefaultListCustomerAdd
        Me.ToolSetDefaultListCustomerAdd.Name = "ToolSetDefaultListCustomerAdd"
        Me.ToolSetDefaultListCustomerAdd.Text = "Add"
        'ToolSetDefaultListCustomerChange
        Me.ToolSetDefaultListCustomerChange.Name = "ToolSetDefaultListCustomerChange"
        Me.ToolSetDefaultListCustomerChange.Text = "Change"
        'ToolSetDefaultListCustomerSeparator1
        Me.ToolSetDefaultListCustomerSeparator1.Name = "ToolSetDefaultListCustomerSeparator1"
        'ToolSetDefaultListCustomerDelete
        Me.ToolSetDefaultListCustomerDelete.Name = "ToolSetDefaultListCustomerDelete"
        Me.ToolSetDefaultListCustomerDelete.Text = "Delete"
        'ToolSetDefaultListCustomerClear
        Me.ToolSetDefaultListCustomerClear.Name = "ToolSetDefaultListCustomerClear"
        Me.ToolSetDefaultListCustomerClear.Text = "Clear"
        'TabPageSettingPartner
        Me.TabPageSettingPartner.Name = "TabPageSettingPartner"
        Me.TabPageSettingPartner.Text = "Partners"
        Me.TabPageSettingPartner.Controls.Add(Me.ListSetDefaultPartner)
        Me.TabPageSettingPartner.Controls.Add(Me.ToolSetDefaultListPartner)
        'ListSetDefaultPartner
        Me.ListSetDefaultPartner.Name = "ListSetDefaultPartner"
        Me.ListSetDefaultPartner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListSetDefaultPartner.View = System.Windows.Forms.View.Details
        Me.ListSetDefaultPartner.FullRowSelect = True
        Me.ListSetDefaultPartner.HideSelection = False
        Me.ListSetDefaultPartner.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnPartnerName, Me.ColumnPartnerInitial})
        'ToolSetDefaultListPartner
        Me.ToolSetDefaultListPartner.Name = "ToolSetDefaultListPartner"
        Me.ToolSetDefaultListPartner.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolSetDefaultListPartnerLabel, Me.ToolSetDefaultListPartnerAdd, Me.ToolSetDefaultListPartnerChange, Me.ToolSetDefaultListPartnerSeparator1, Me.ToolSetDefaultListPartnerDelete, Me.ToolSetDefaultListPartnerClear})
        'ColumnPartnerName
        Me.ColumnPartnerName.Text = "Name"
        Me.ColumnPartnerName.Width = 200
        'ColumnPartnerInitial
        Me.ColumnPartnerInitial.Text = "Initial"
        Me.ColumnPartnerInitial.Width = 80
        'ToolSetDefaultListPartnerLabel
        Me.ToolSetDefaultListPartnerLabel.Name = "ToolSetDefaultListPartnerLabel"
        Me.ToolSetDefaultListPartnerLabel.Text = "Partners"
        'ToolSetDefaultListPartnerAdd
        Me.ToolSetDefaultListPartnerAdd.Name = "ToolSetDefaultListPartnerAdd"
        Me.ToolSetDefaultListPartnerAdd.Text = "Add"
        'ToolSetDefaultListPartnerChange
        Me.ToolSetDefaultListPartnerChange.Name = "ToolSetDefaultListPartnerChange"
        Me.ToolSetDefaultListPartnerChange.Text = "Change"
        'ToolSetDefaultListPartnerSeparator1
        Me.ToolSetDefaultListPartnerSeparator1.Name = "ToolSetDefaultListPartnerSeparator1"
        'ToolSetDefaultListPartnerDelete
        Me.ToolSetDefaultListPartnerDelete.Name = "ToolSetDefaultListPartnerDelete"
        Me.ToolSetDefaultListPartnerDelete.Text = "Delete"
        'ToolSetDefaultListPartnerClear
        Me.ToolSetDefaultListPartnerClear.Name = "ToolSetDefaultListPartnerClear"
        Me.ToolSetDefaultListPartnerClear.Text = "Clear"
        'TabPageSettingProject
        Me.TabPageSettingProject.Name = "TabPageSettingProject"
        Me.TabPageSettingProject.Text = "Projects"
        Me.TabPageSettingProject.Controls.Add(Me.ListSetDefaultProject)
        Me.TabPageSettingProject.Controls.Add(Me.ToolSetDefaultListProject)
        'ListSetDefaultProject
        Me.ListSetDefaultProject.Name = "ListSetDefaultProject"
        Me.ListSetDefaultProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListSetDefaultProject.View = System.Windows.Forms.View.Details
        Me.ListSetDefaultProject.FullRowSelect = True
        Me.ListSetDefaultProject.HideSelection = False
        Me.ListSetDefaultProject.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnProjectName, Me.ColumnProjectInitial})
        'ToolSetDefaultListProject
        Me.ToolSetDefaultListProject.Name = "ToolSetDefaultListProject"
        Me.ToolSetDefaultListProject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolSetDefaultListProjectLabel, Me.ToolSetDefaultListProjectAdd, Me.ToolSetDefaultListProjectChange, Me.ToolSetDefaultListProjectSeparator1, Me.ToolSetDefaultListProjectDelete, Me.ToolSetDefaultListProjectClear})
        'ColumnProjectName
        Me.ColumnProjectName.Text = "Name"
        Me.ColumnProjectName.Width = 200
        'ColumnProjectInitial
        Me.ColumnProjectInitial.Text = "Initial"
        Me.ColumnProjectInitial.Width = 80
        'ToolSetDefaultListProjectLabel
        Me.ToolSetDefaultListProjectLabel.Name = "ToolSetDefaultListProjectLabel"
        Me.ToolSetDefaultListProjectLabel.Text = "Projects"
        'ToolSetDefaultListProjectAdd
        Me.ToolSetDefaultListProjectAdd.Name = "ToolSetDefaultListProjectAdd"
        Me.ToolSetDefaultListProjectAdd.Text = "Add"
        'ToolSetDefaultListProjectChange
        Me.ToolSetDefaultListProjectChange.Name = "ToolSetDefaultListProjectChange"
        Me.ToolSetDefaultListProjectChange.Text = "Change"
        'ToolSetDefaultListProjectSeparator1
        Me.ToolSetDefaultListProjectSeparator1.Name = "ToolSetDefaultListProjectSeparator1"
        'ToolSetDefaultListProjectDelete
        Me.ToolSetDefaultListProjectDelete.Name = "ToolSetDefaultListProjectDelete"
        Me.ToolSetDefaultListProjectDelete.Text = "Delete"
        'ToolSetDefaultListProjectClear
        Me.ToolSetDefaultListProjectClear.Name = "ToolSetDefaultListProjectClear"
        Me.ToolSetDefaultListProjectClear.Text = "Clear"
        'TabPageSettingStatus
        Me.TabPageSettingStatus.Name = "TabPageSettingStatus"
        Me.TabPageSettingStatus.Text = "Status"
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus1Label)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus1Color)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus1Text)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus2Label)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus2Color)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus2Text)
        Me.TabPageSettingStatus.Controls.Add(Me.Label13)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus3Label)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus3Color)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus3Text)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus4Label)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus4Color)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus4Text)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus5Label)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus5Color)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus5Text)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus6Label)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus6Color)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus6Text)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus7Label)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus7Color)
        Me.TabPageSettingStatus.Controls.Add(Me.ActivityStatus7Text)
        'ActivityStatus1Label
        Me.ActivityStatus1Label.Name = "ActivityStatus1Label"
        Me.ActivityStatus1Label.Text = "Status 1:"
        Me.ActivityStatus1Label.Location = New System.Drawing.Point(10, 13)
        Me.ActivityStatus1Label.AutoSize = True
        'ActivityStatus1Color
        Me.ActivityStatus1Color.Name = "ActivityStatus1Color"
        Me.ActivityStatus1Color.Location = New System.Drawing.Point(90, 10)
        Me.ActivityStatus1Color.Size = New System.Drawing.Size(20, 20)
        Me.ActivityStatus1Color.BackColor = System.Drawing.Color.White
        'ActivityStatus1Text
        Me.ActivityStatus1Text.Name = "ActivityStatus1Text"
        Me.ActivityStatus1Text.Text = "(none)"
        Me.ActivityStatus1Text.Location = New System.Drawing.Point(120, 10)
        Me.ActivityStatus1Text.Size = New System.Drawing.Size(250, 20)
        'ActivityStatus2Label
        Me.ActivityStatus2Label.Name = "ActivityStatus2Label"
        Me.ActivityStatus2Label.Text = "Status 2:"
        Me.ActivityStatus2Label.Location = New System.Drawing.Point(10, 43)
        Me.ActivityStatus2Label.AutoSize = True
        'ActivityStatus2Color
        Me.ActivityStatus2Color.Name = "ActivityStatus2Color"
        Me.ActivityStatus2Color.Location = New System.Drawing.Point(90, 40)
        Me.ActivityStatus2Color.Size = New System.Drawing.Size(20, 20)
        Me.ActivityStatus2Color.BackColor = System.Drawing.Color.LightSalmon
        'ActivityStatus2Text
        Me.ActivityStatus2Text.Name = "ActivityStatus2Text"
        Me.ActivityStatus2Text.Text = "Failed"
        Me.ActivityStatus2Text.Location = New System.Drawing.Point(120, 40)
        Me.ActivityStatus2Text.Size = New System.Drawing.Size(250, 20)
        AddHandler Me.ActivityStatus2Text.TextChanged, AddressOf Me.ActivityStatus2Text_TextChanged
        'Label13
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Statuses of the activities (as in tasks):"
        Me.Label13.Location = New System.Drawing.Point(10, 73)
        Me.Label13.AutoSize = True
        'ActivityStatus3Label
        Me.ActivityStatus3Label.Name = "ActivityStatus3Label"
        Me.ActivityStatus3Label.Text = "Status 3:"
        Me.ActivityStatus3Label.Location = New System.Drawing.Point(10, 98)
        Me.ActivityStatus3Label.AutoSize = True
        'ActivityStatus3Color
        Me.ActivityStatus3Color.Name = "ActivityStatus3Color"
        Me.ActivityStatus3Color.Location = New System.Drawing.Point(90, 95)
        Me.ActivityStatus3Color.Size = New System.Drawing.Size(20, 20)
        Me.ActivityStatus3Color.BackColor = System.Drawing.Color.LightGreen
        'ActivityStatus3Text
        Me.ActivityStatus3Text.Name = "ActivityStatus3Text"
        Me.ActivityStatus3Text.Text = "Finished"
        Me.ActivityStatus3Text.Location = New System.Drawing.Point(120, 95)
        Me.ActivityStatus3Text.Size = New System.Drawing.Size(250, 20)
        AddHandler Me.ActivityStatus3Text.TextChanged, AddressOf Me.ActivityStatus3Text_TextChanged
        'ActivityStatus4Label
        Me.ActivityStatus4Label.Name = "ActivityStatus4Label"
        Me.ActivityStatus4Label.Text = "Status 4:"
        Me.ActivityStatus4Label.Location = New System.Drawing.Point(10, 128)
        Me.ActivityStatus4Label.AutoSize = True
        'ActivityStatus4Color
        Me.ActivityStatus4Color.Name = "ActivityStatus4Color"
        Me.ActivityStatus4Color.Location = New System.Drawing.Point(90, 125)
        Me.ActivityStatus4Color.Size = New System.Drawing.Size(20, 20)
        Me.ActivityStatus4Color.BackColor = System.Drawing.Color.Tan
        'ActivityStatus4Text
        Me.ActivityStatus4Text.Name = "ActivityStatus4Text"
        Me.ActivityStatus4Text.Text = "Not started"
        Me.ActivityStatus4Text.Location = New System.Drawing.Point(120, 125)
        Me.ActivityStatus4Text.Size = New System.Drawing.Size(250, 20)
        AddHandler Me.ActivityStatus4Text.TextChanged, AddressOf Me.ActivityStatus4Text_TextChanged
        'ActivityStatus5Label
        Me.ActivityStatus5Label.Name = "ActivityStatus5Label"
        Me.ActivityStatus5Label.Text = "Status 5:"
        Me.ActivityStatus5Label.Location = New System.Drawing.Point(10, 158)
        Me.ActivityStatus5Label.AutoSize = True
        'ActivityStatus5Color
        Me.ActivityStatus5Color.Name = "ActivityStatus5Color"
        Me.ActivityStatus5Color.Location = New System.Drawing.Point(90, 155)
        Me.ActivityStatus5Color.Size = New System.Drawing.Size(20, 20)
        Me.ActivityStatus5Color.BackColor = System.Drawing.Color.LightGoldenrodYellow
        'ActivityStatus5Text
        Me.ActivityStatus5Text.Name = "ActivityStatus5Text"
        Me.ActivityStatus5Text.Text = "Deferred"
        Me.ActivityStatus5Text.Location = New System.Drawing.Point(120, 155)
        Me.ActivityStatus5Text.Size = New System.Drawing.Size(250, 20)
        AddHandler Me.ActivityStatus5Text.TextChanged, AddressOf Me.ActivityStatus5Text_TextChanged
        'ActivityStatus6Label
        Me.ActivityStatus6Label.Name = "ActivityStatus6Label"
        Me.ActivityStatus6Label.Text = "Status 6:"
        Me.ActivityStatus6Label.Location = New System.Drawing.Point(10, 188)
        Me.ActivityStatus6Label.AutoSize = True
        'ActivityStatus6Color
        Me.ActivityStatus6Color.Name = "ActivityStatus6Color"
        Me.ActivityStatus6Color.Location = New System.Drawing.Point(90, 185)
        Me.ActivityStatus6Color.Size = New System.Drawing.Size(20, 20)
        Me.ActivityStatus6Color.BackColor = System.Drawing.Color.LightBlue
        'ActivityStatus6Text
        Me.ActivityStatus6Text.Name = "ActivityStatus6Text"
        Me.ActivityStatus6Text.Text = "Waiting for input"
        Me.ActivityStatus6Text.Location = New System.Drawing.Point(120, 185)
        Me.ActivityStatus6Text.Size = New System.Drawing.Size(250, 20)
        AddHandler Me.ActivityStatus6Text.TextChanged, AddressOf Me.ActivityStatus6Text_TextChanged
        'ActivityStatus7Label
        Me.ActivityStatus7Label.Name = "ActivityStatus7Label"
        Me.ActivityStatus7Label.Text = "Status 7:"
        Me.ActivityStatus7Label.Location = New System.Drawing.Point(10, 218)
        Me.ActivityStatus7Label.AutoSize = True
        'ActivityStatus7Color
        Me.ActivityStatus7Color.Name = "ActivityStatus7Color"
        Me.ActivityStatus7Color.Location = New System.Drawing.Point(90, 215)
        Me.ActivityStatus7Color.Size = New System.Drawing.Size(20, 20)
        Me.ActivityStatus7Color.BackColor = System.Drawing.Color.LightPink
        'ActivityStatus7Text
        Me.ActivityStatus7Text.Name = "ActivityStatus7Text"
        Me.ActivityStatus7Text.Text = "Working"
        Me.ActivityStatus7Text.Location = New System.Drawing.Point(120, 215)
        Me.ActivityStatus7Text.Size = New System.Drawing.Size(250, 20)
        AddHandler Me.ActivityStatus7Text.TextChanged, AddressOf Me.ActivityStatus7Text_TextChanged
        'DatabaseOptionMainPicture
        Me.DatabaseOptionMainPicture.Name = "DatabaseOptionMainPicture"
        Me.DatabaseOptionMainPicture.Location = New System.Drawing.Point(10, 10)
        Me.DatabaseOptionMainPicture.Size = New System.Drawing.Size(48, 48)
        'DatabaseOptionMainLabel
        Me.DatabaseOptionMainLabel.Name = "DatabaseOptionMainLabel"
        Me.DatabaseOptionMainLabel.Text = "Display options of the database"
        Me.DatabaseOptionMainLabel.Location = New System.Drawing.Point(70, 10)
        Me.DatabaseOptionMainLabel.AutoSize = True
        'DatabaseOptionCheckAutoSaving
        Me.DatabaseOptionCheckAutoSaving.Name = "DatabaseOptionCheckAutoSaving"
        Me.DatabaseOptionCheckAutoSaving.Text = "Save the changes automatically"
        Me.DatabaseOptionCheckAutoSaving.Location = New System.Drawing.Point(70, 50)
        Me.DatabaseOptionCheckAutoSaving.AutoSize = True
        'DatabaseOptionCheckAutoClose
        Me.DatabaseOptionCheckAutoClose.Name = "DatabaseOptionCheckAutoClose"
        Me.DatabaseOptionCheckAutoClose.Text = "Close the database when inactive (minutes)"
        Me.DatabaseOptionCheckAutoClose.Location = New System.Drawing.Point(70, 80)
        Me.DatabaseOptionCheckAutoClose.AutoSize = True
        'DatabaseOptionDurationAutoClose
        Me.DatabaseOptionDurationAutoClose.Name = "DatabaseOptionDurationAutoClose"
        Me.DatabaseOptionDurationAutoClose.Location = New System.Drawing.Point(90, 105)
        Me.DatabaseOptionDurationAutoClose.Size = New System.Drawing.Size(250, 45)
        Me.DatabaseOptionDurationAutoClose.Maximum = 60
        Me.DatabaseOptionDurationAutoClose.Value = 6
        Me.DatabaseOptionDurationAutoClose.Enabled = False
        'DatabaseOptionDurationAutoCloseValue
        Me.DatabaseOptionDurationAutoCloseValue.Name = "DatabaseOptionDurationAutoCloseValue"
        Me.DatabaseOptionDurationAutoCloseValue.Text = "6"
        Me.DatabaseOptionDurationAutoCloseValue.Location = New System.Drawing.Point(350, 110)
        Me.DatabaseOptionDurationAutoCloseValue.AutoSize = True
        'DatabaseOptionLabelFont
        Me.DatabaseOptionLabelFont.Name = "DatabaseOptionLabelFont"
        Me.DatabaseOptionLabelFont.Text = "Font of the trees:"
        Me.DatabaseOptionLabelFont.Location = New System.Drawing.Point(70, 160)
        Me.DatabaseOptionLabelFont.AutoSize = True
        'DatabaseOptionFontSmall
        Me.DatabaseOptionFontSmall.Name = "DatabaseOptionFontSmall"
        Me.DatabaseOptionFontSmall.Text = "Small"
        Me.DatabaseOptionFontSmall.Location = New System.Drawing.Point(90, 185)
        Me.DatabaseOptionFontSmall.AutoSize = True
        Me.DatabaseOptionFontSmall.Checked = True
        'DatabaseOptionFontMedium
        Me.DatabaseOptionFontMedium.Name = "DatabaseOptionFontMedium"
        Me.DatabaseOptionFontMedium.Text = "Medium"
        Me.DatabaseOptionFontMedium.Location = New System.Drawing.Point(190, 185)
        Me.DatabaseOptionFontMedium.AutoSize = True
        'DatabaseOptionFontLarge
        Me.DatabaseOptionFontLarge.Name = "DatabaseOptionFontLarge"
        Me.DatabaseOptionFontLarge.Text = "Large"
        Me.DatabaseOptionFontLarge.Location = New System.Drawing.Point(290, 185)
        Me.DatabaseOptionFontLarge.AutoSize = True
        'DatabaseOptionCheckBackcolor
        Me.DatabaseOptionCheckBackcolor.Name = "DatabaseOptionCheckBackcolor"
        Me.DatabaseOptionCheckBackcolor.Text = "Background colour of the trees"
        Me.DatabaseOptionCheckBackcolor.Location = New System.Drawing.Point(70, 220)
        Me.DatabaseOptionCheckBackcolor.AutoSize = True
        'DatabaseOptionButtonBackcolor
        Me.DatabaseOptionButtonBackcolor.Name = "DatabaseOptionButtonBackcolor"
        Me.DatabaseOptionButtonBackcolor.Text = "Colour..."
        Me.DatabaseOptionButtonBackcolor.Location = New System.Drawing.Point(90, 245)
        Me.DatabaseOptionButtonBackcolor.Size = New System.Drawing.Size(100, 24)
        Me.DatabaseOptionButtonBackcolor.Enabled = False
        'DatabaseOptionBackcolorView
        Me.DatabaseOptionBackcolorView.Name = "DatabaseOptionBackcolorView"
        Me.DatabaseOptionBackcolorView.Location = New System.Drawing.Point(200, 245)
        Me.DatabaseOptionBackcolorView.Size = New System.Drawing.Size(40, 24)
        Me.DatabaseOptionBackcolorView.BackColor = System.Drawing.Color.White
        Me.DatabaseOptionBackcolorView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatabaseOptionBackcolorView.Enabled = False
        'DatabaseOptionPanelCommand
        Me.DatabaseOptionPanelCommand.Name = "DatabaseOptionPanelCommand"
        Me.DatabaseOptionPanelCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DatabaseOptionPanelCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.DatabaseOptionPanelCommand.Size = New System.Drawing.Size(600, 36)
        Me.DatabaseOptionPanelCommand.Controls.Add(Me.DatabaseOptionButtonOk)
        'DatabaseOptionButtonOk
        Me.DatabaseOptionButtonOk.Name = "DatabaseOptionButtonOk"
        Me.DatabaseOptionButtonOk.Text = "OK"
        Me.DatabaseOptionButtonOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.DatabaseOptionButtonOk.Size = New System.Drawing.Size(80, 24)
        Me.DatabaseOptionButtonOk.Enabled = False
        'AdminOptionMainPicture
        Me.AdminOptionMainPicture.Name = "AdminOptionMainPicture"
        Me.AdminOptionMainPicture.Location = New System.Drawing.Point(10, 10)
        Me.AdminOptionMainPicture.Size = New System.Drawing.Size(48, 48)
        'AdminOptionMainLabel
        Me.AdminOptionMainLabel.Name = "AdminOptionMainLabel"
        Me.AdminOptionMainLabel.Text = "Administration options of the database"
        Me.AdminOptionMainLabel.Location = New System.Drawing.Point(70, 10)
        Me.AdminOptionMainLabel.AutoSize = True
        'AdminOptionCheckEncrypt
        Me.AdminOptionCheckEncrypt.Name = "AdminOptionCheckEncrypt"
        Me.AdminOptionCheckEncrypt.Text = "Encrypt the database"
        Me.AdminOptionCheckEncrypt.Location = New System.Drawing.Point(70, 50)
        Me.AdminOptionCheckEncrypt.AutoSize = True
        'AdminOptionCheckFileBackup
        Me.AdminOptionCheckFileBackup.Name = "AdminOptionCheckFileBackup"
        Me.AdminOptionCheckFileBackup.Text = "Back up the files when saving"
        Me.AdminOptionCheckFileBackup.Location = New System.Drawing.Point(70, 80)
        Me.AdminOptionCheckFileBackup.AutoSize = True
        'AdminOptionCheckAutoBackup
        Me.AdminOptionCheckAutoBackup.Name = "AdminOptionCheckAutoBackup"
        Me.AdminOptionCheckAutoBackup.Text = "Number of backups kept"
        Me.AdminOptionCheckAutoBackup.Location = New System.Drawing.Point(70, 110)
        Me.AdminOptionCheckAutoBackup.AutoSize = True
        'AdminOptionNumberAutoBackup
        Me.AdminOptionNumberAutoBackup.Name = "AdminOptionNumberAutoBackup"
        Me.AdminOptionNumberAutoBackup.Location = New System.Drawing.Point(90, 135)
        Me.AdminOptionNumberAutoBackup.Size = New System.Drawing.Size(250, 45)
        Me.AdminOptionNumberAutoBackup.Maximum = 10
        Me.AdminOptionNumberAutoBackup.Value = 3
        'AdminOptionAutoBackupValue
        Me.AdminOptionAutoBackupValue.Name = "AdminOptionAutoBackupValue"
        Me.AdminOptionAutoBackupValue.Text = "3"
        Me.AdminOptionAutoBackupValue.Location = New System.Drawing.Point(350, 140)
        Me.AdminOptionAutoBackupValue.AutoSize = True
        'AdminOptionCheckAutoBackupMonth
        Me.AdminOptionCheckAutoBackupMonth.Name = "AdminOptionCheckAutoBackupMonth"
        Me.AdminOptionCheckAutoBackupMonth.Text = "One backup a month"
        Me.AdminOptionCheckAutoBackupMonth.Location = New System.Drawing.Point(70, 185)
        Me.AdminOptionCheckAutoBackupMonth.AutoSize = True
        'AdminOptionBackupFolderLabel
        Me.AdminOptionBackupFolderLabel.Name = "AdminOptionBackupFolderLabel"
        Me.AdminOptionBackupFolderLabel.Text = "Backup folder:"
        Me.AdminOptionBackupFolderLabel.Location = New System.Drawing.Point(70, 220)
        Me.AdminOptionBackupFolderLabel.AutoSize = True
        'AdminOptionBackupFolderText
        Me.AdminOptionBackupFolderText.Name = "AdminOptionBackupFolderText"
        Me.AdminOptionBackupFolderText.Location = New System.Drawing.Point(70, 240)
        Me.AdminOptionBackupFolderText.Size = New System.Drawing.Size(400, 20)
        'AdminOptionBackupFolderButton
        Me.AdminOptionBackupFolderButton.Name = "AdminOptionBackupFolderButton"
        Me.AdminOptionBackupFolderButton.Text = "..."
        Me.AdminOptionBackupFolderButton.Location = New System.Drawing.Point(480, 238)
        Me.AdminOptionBackupFolderButton.Size = New System.Drawing.Size(30, 24)
        'AdminOptionPictureBackupDirConfirm
        Me.AdminOptionPictureBackupDirConfirm.Name = "AdminOptionPictureBackupDirConfirm"
        Me.AdminOptionPictureBackupDirConfirm.Location = New System.Drawing.Point(516, 242)
        Me.AdminOptionPictureBackupDirConfirm.Size = New System.Drawing.Size(16, 16)
        'AdminOptionPanelCommand
        Me.AdminOptionPanelCommand.Name = "AdminOptionPanelCommand"
        Me.AdminOptionPanelCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AdminOptionPanelCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.AdminOptionPanelCommand.Size = New System.Drawing.Size(600, 36)
        Me.AdminOptionPanelCommand.Controls.Add(Me.AdminOptionButtonOk)
        'AdminOptionButtonOk
        Me.AdminOptionButtonOk.Name = "AdminOptionButtonOk"
        Me.AdminOptionButtonOk.Text = "OK"
        Me.AdminOptionButtonOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.AdminOptionButtonOk.Size = New System.Drawing.Size(80, 24)
        Me.AdminOptionButtonOk.Enabled = False
        'TrashMainPicture
        Me.TrashMainPicture.Name = "TrashMainPicture"
        Me.TrashMainPicture.Location = New System.Drawing.Point(10, 10)
        Me.TrashMainPicture.Size = New System.Drawing.Size(48, 48)
        'TrashLabelInformation
        Me.TrashLabelInformation.Name = "TrashLabelInformation"
        Me.TrashLabelInformation.Text = "Deleted items stay in the trash until it is emptied."
        Me.TrashLabelInformation.Location = New System.Drawing.Point(70, 10)
        Me.TrashLabelInformation.AutoSize = True
        'TrashPanelCommand
        Me.TrashPanelCommand.Name = "TrashPanelCommand"
        Me.TrashPanelCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TrashPanelCommand.Padding = New System.Windows.Forms.Padding(6)
        Me.TrashPanelCommand.Size = New System.Drawing.Size(600, 36)
        Me.TrashPanelCommand.Controls.Add(Me.TrashButtonEmpty)
        'TrashButtonEmpty
        Me.TrashButtonEmpty.Name = "TrashButtonEmpty"
        Me.TrashButtonEmpty.Text = "Empty"
        Me.TrashButtonEmpty.Dock = System.Windows.Forms.DockStyle.Right
        Me.TrashButtonEmpty.Size = New System.Drawing.Size(80, 24)
        Me.TrashButtonEmpty.Enabled = False
        'Statistic charts: one pie series and one title each
        For Each theChart As System.Windows.Forms.DataVisualization.Charting.Chart In New System.Windows.Forms.DataVisualization.Charting.Chart() {Me.ChartUserStatType, Me.ChartUserStatCustomer, Me.ChartUserStatPartner, Me.ChartUserStatProject}
            theChart.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea("ChartArea1"))
            theChart.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series("Series1") With {.ChartArea = "ChartArea1", .ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie})
            theChart.Titles.Add(New System.Windows.Forms.DataVisualization.Charting.Title())
        Next
        'InstantForm
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.SplitMain)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.ToolMain)
        Me.Controls.Add(Me.MenuMain)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuMain
        Me.Name = "InstantForm"
    End Sub

End Class
