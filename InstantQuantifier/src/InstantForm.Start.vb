' Builds the main window's startup state. The constructor picks a working directory, points
' logging and preferences at it, and restores toggle buttons from stored preferences. It then
' loads or rebuilds the language labels, checks for a newer release once more than six days have
' passed since the last recorded check, and restores the last opened database folder. Order
' matters: the main directory must be settled before the log, preference, language and backup
' paths built from it are used, and preferences must be reachable before the release and
' last-database steps read them. SplashScreenBusy reports each phase to both the status label and
' the splash screen.
Imports LibraryGlobal.FileSystem
Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.BusyMgnt
Imports LibraryOffice.OutlookLib

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defaults to True but is overwritten in the constructor, first from the trace button's
    ''' designer state and then from the stored preference.
    ''' </summary>
    Public Property logActivity As Boolean = True
    Public Property defaultDataBase As String = Nothing
    Dim datesDatabase() As Date = {Nothing, Nothing, Nothing}

    Public Property defaultActivityBase As String = Nothing
    Public Property defaultMainDir As String = Nothing
    Dim modeAdministrator As Boolean = False
    Dim stopTimer As Boolean = False

    Public Sub New()

        Dim databaseExist As Boolean
        Dim fileName As String
        Dim filePath As String
        Dim fileProfile As String
        Dim directoryName As String
        Dim theForm As System.Windows.Forms.Form
        Dim autoLastCheck As Date
        Dim sLastCheck As String
        Try

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            If Len(theFormName) <= 0 Then
                ' A name already set elsewhere is kept; only an empty one is replaced by this
                ' form's Name, which later keys the GetFormMessage lookups.
                theFormName = Me.Name
            End If

            SplashScreenBusy("Loading...")

            ' Read before preferences load so ChangePrefsDirectory gets a value while no stored
            ' settings are available yet.
            Me.logActivity = ButtonStatusTraceActivate.Checked

            '
            'Set Default paths
            '
            directoryName = CheckPath(CheckPath(System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), False) & My.Application.Info.Title)
            ' Falls back to the executable's folder when the application's folder under the user's
            ' Documents is absent.
            If Not IO.Directory.Exists(directoryName) Then
                directoryName = CheckPath(System.Windows.Forms.Application.StartupPath)
            Else
                fileProfile = "Preferences_" & ReplaceExtraChar(System.Windows.Forms.Application.ProductName, "_") & ".xml"
                ' Example: the Documents folder exists but holds no Preferences_<product>.xml
                ' while the startup folder does; the startup folder is then used so the existing
                ' settings are found.
                If IO.File.Exists(directoryName & fileProfile) = False And IO.File.Exists(CheckPath(System.Windows.Forms.Application.StartupPath) & fileProfile) Then
                    directoryName = CheckPath(System.Windows.Forms.Application.StartupPath)
                End If
            End If
            Me.defaultMainDir = directoryName
            ChangeLogDirectory(Me.defaultMainDir & "Log")

            ' Stored toggles are restored only when switching the preferences directory succeeds;
            ' otherwise the designer defaults stay.
            If ChangePrefsDirectory(Me.defaultMainDir, Me.logActivity) = True Then
                '
                'First : Get information from preference file
                '
                SplashScreenBusy("Preferences... " & Me.defaultMainDir)
                ButtonStatusMyDocuments.Checked = GetPreferences(ButtonStatusMyDocuments.Name.ToString, ButtonStatusMyDocuments.Checked)
                ButtonStatusTraceActivate.Checked = GetPreferences(ButtonStatusTraceActivate.Name.ToString, ButtonStatusTraceActivate.Checked)
                Me.logActivity = ButtonStatusTraceActivate.Checked
                ButtonStatusBrowser.Checked = GetPreferences(ButtonStatusBrowser.Name.ToString, ButtonStatusBrowser.Checked)
                ' A custom browser kept in the Tag is read only when the default browser option is
                ' off.
                If ButtonStatusBrowser.Checked = False Then
                    ButtonStatusBrowser.Tag = GetPreferences(cTagBrowser)
                End If
                ButtonStatusCheckRelease.Checked = GetPreferences(ButtonStatusCheckRelease.Name.ToString, ButtonStatusCheckRelease.Checked)
                DisplayMenuItemMainIcon.Checked = GetPreferences(DisplayMenuItemMainIcon.Name.ToString, DisplayMenuItemMainIcon.Checked)
                ToolMain.Visible = DisplayMenuItemMainIcon.Checked
            End If

            AdminOptionBackupFolderText.Text = Me.defaultMainDir & "Backup"

            logIt("Setting log activity to: " & Me.logActivity, True)
            ButtonStatusTraceDisplay.Enabled = Me.logActivity

            '
            'Second : Get Main directory from preferences
            '
            fileName = GetPreferences("DefaultMainDirectory", Me.defaultMainDir)
            ' A stored main directory replaces the default only if it exists, differs, and a Log
            ' folder can be set under it; otherwise logging stays in the first directory.
            If IO.Directory.Exists(fileName) = True And fileName <> Me.defaultMainDir Then
                directoryName = CheckPath(fileName)
                If ChangeLogDirectory(directoryName & "Log") = True Then
                    Me.defaultMainDir = directoryName
                End If
            End If

            '
            'Load Language from profile
            '
            databaseExist = False
            filePath = Me.defaultMainDir & "Language" & IO.Path.DirectorySeparatorChar & "Language.xml"
            ' A missing language file marks the labels database for rebuilding, and for saving
            ' once the language loads.
            If Not IO.File.Exists(filePath) Then
                If Not IO.File.Exists(Me.defaultMainDir & "Language" & IO.Path.DirectorySeparatorChar & "Language.xml") Then
                    databaseExist = True
                ElseIf Not CopyFile(Me.defaultMainDir & "Language" & IO.Path.DirectorySeparatorChar & "Language.xml", filePath, True) Then
                    databaseExist = True
                End If
            End If
            ' The language menu is enabled only when loading succeeds, and all label work below
            ' runs only in that case.
            Me.DisplayMenuItemListLanguage.Enabled = LoadAppLanguage(filePath, Me.logActivity, AdminOptionBackupFolderText.Text)
            If Me.DisplayMenuItemListLanguage.Enabled = True Then
                If databaseExist = True Then
                    SplashScreenBusy("Building Labels database...")
                    LoadAllLibraryLabels(Me.logActivity)
                    LoadOfficeLabelsDialog(Me.logActivity)
                End If
                ' When labels for this country and form are not stored yet, they are gathered from
                ' the form's own controls and messages.
                If CheckCountryAndForm(currentLanguage.currentCountry, Me.Name) = False Then
                    '
                    'Get all messages for this form
                    '
                    logIt("Loading Labels from Form: " & Me.Name, False)
                    SetLocalMessage()
                    SplashScreenBusy(GetFormMessage(theFormName, 50))
                    If GetObjectForm(Me, components) = False Then
                        logIt("Unable to force current Form's labels loading: " & Me.Name, False)
                    End If

                    ' These forms are created and disposed at once, so only what their
                    ' constructors do with the force flag is kept, letting their labels join the
                    ' database before it is written.
                    theForm = New InstantQuantifier.AccountForm(Me.logActivity, True)
                    If theForm IsNot Nothing Then
                        theForm.Dispose()
                    End If
                    theForm = New InstantQuantifier.ActivityForm(Me.logActivity, True, False) 'force is used to recreate the file panel summary form.
                    If theForm IsNot Nothing Then
                        theForm.Dispose()
                    End If
                    theForm = Nothing
                    databaseExist = True
                Else
                    SetLocalMessage()
                End If
                ' Set both when labels were rebuilt and when they were newly gathered from the
                ' forms, so either case saves the language file.
                If databaseExist Then
                    SplashScreenBusy(GetFormMessage(theFormName, 51))
                    WriteLanguageToFile()
                End If
                SplashScreenBusy(GetFormMessage(theFormName, 52))
                UpdateLanguageList(True)

            End If

            '
            'Check Last Upgrade Date
            '
            If ButtonStatusCheckRelease.Checked = True Then
                autoLastCheck = Now
                sLastCheck = Format(autoLastCheck, "yyyy/MM/dd")
                ' The default is today, so a first run with no stored date gives zero days and
                ' skips the check.
                sLastCheck = GetPreferences(cTagCheckRelease, sLastCheck)
                If IsDate(sLastCheck) Then
                    autoLastCheck = CDate(sLastCheck)
                End If
                ' Example: a last check eight days ago gives Days = 8, so the release site is
                ' queried; five days gives 5 and nothing happens.
                If Now.Subtract(autoLastCheck).Days > 6 Then
                    SplashScreenBusy(GetFormMessage(theFormName, 54))
                    LabelNewRelease.Visible = CheckNewVersionProgram("http://" & GetMessage(100) & cWebProgramRelease, Nothing)
                    ' The date is saved only when no new release is found, so while one is
                    ' available the site is queried again at every start.
                    If LabelNewRelease.Visible = False Then
                        SetPreferences(cTagCheckRelease, Format(Now, "yyyy/MM/dd"))
                    End If
                End If
            End If
            '
            'Get last Database
            '
            LabelStatusDir.Text = Me.defaultMainDir
            ButtonStatusOpenLastFile.Checked = GetPreferences(ButtonStatusOpenLastFile.Name.ToString, ButtonStatusOpenLastFile.Checked)
            If ButtonStatusOpenLastFile.Checked = True Then
                Me.defaultDataBase = GetPreferences(cTagLastDatabase, Me.defaultDataBase)
                If Len(Me.defaultDataBase) > 0 Then
                    SplashScreenBusy(GetFormMessage(theFormName, 53) & Me.defaultDataBase)
                    ' The last database is a directory. Example: a missing stored "Data\Shop"
                    ' gives GetDirectoryName "Data", so the main directory plus "Data" is tried;
                    ' if that is missing too, nothing is reopened.
                    If Not IO.Directory.Exists(Me.defaultDataBase) Then
                        If IO.Directory.Exists(Me.defaultMainDir & IO.Path.GetDirectoryName(Me.defaultDataBase)) Then
                            Me.defaultDataBase = Me.defaultMainDir & IO.Path.GetDirectoryName(Me.defaultDataBase)
                        Else
                            Me.defaultDataBase = Nothing
                        End If
                    End If
                End If
            End If
            '
            'Update the Current Date inside of format from User locals.
            '
            LabelDateInfoCreate.Text = Format(Now, System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
            ' All four date labels show today's date in the current culture's short pattern.
            LabelDateInfoChange.Text = LabelDateInfoCreate.Text
            LabelDateInfoCreateProfile.Text = LabelDateInfoCreate.Text
            LabelDateInfoChangeProfile.Text = LabelDateInfoCreate.Text

            logIt("Default main directory: " & Me.defaultMainDir, True)

        Catch ex As Exception
            ' Errors are recorded, not rethrown, so the window still opens with whatever steps
            ' completed before the failure.
            addError("Instant- unable to create new window." & "|" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Shows a phase message on the form's status label through Busy and on the splash screen; a
    ''' failure is recorded with addError, so startup continues.
    ''' </summary>
    Private Sub SplashScreenBusy(Optional theMsg As String = Nothing)
        Try
            Busy(LabelStatusInfo, theMsg)
            SplashScreenInstant.SetText(theMsg)
        Catch ex As Exception
            addError("Instant- unable to push local busy information new window: " & theMsg & "|" & ex.Message)
        End Try

    End Sub
End Class
