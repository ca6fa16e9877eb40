Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Partial Public Module LanguageMgnt

#Region "Language Management globals"
    '**********************************************
    '       Language management
    '        Allows to change the language

    Public Const unkownValue As String = "unkown"

    Private Const crossMSG As String = "!>"

    ''' <summary>
    ''' Message ids are keys into the message table used with GetMessage. Changing a value makes
    ''' every caller show another message.
    ''' </summary>
    Public Const msgDATE_FORMAT1 As Integer = 28
    Public Const msgDATE_FORMAT2 As Integer = 29
    ''' <summary>
    ''' The ids are not contiguous: msgREPLACE is 59, not 40.
    ''' </summary>
    Public Const msgADD As Integer = 30                 'Ajouter
    Public Const msgCHANGE As Integer = 31              ' "Modifier"
    Public Const msgDELETE As Integer = 32              ' "Supprimer"
    Public Const msgCLOSE As Integer = 33               ' "Fermer"
    Public Const msgCANCEL As Integer = 34              ' "Annuler"
    Public Const msgDUPLICATE As Integer = 35           ' "Dupliquer"
    Public Const msgSELECT As Integer = 36              ' "Selectionner"
    Public Const msgIMPORT As Integer = 37              ' "Importer"
    Public Const msgEXPORT As Integer = 38              ' "Exporter"
    Public Const msgSEARCH As Integer = 39              ' "Rechercher"
    Public Const msgREPLACE As Integer = 59
    ''' <summary>
    ''' Message ids read by name: the language editor's own messages (GetFormMessage) and shared ones.
    ''' </summary>
    Public Enum msgForm
        COUNTRY_SELECT = 2
        SAVE_CLASS = 7
        SAVE_DATABASE = 9
        DELETE_CLASS = 13
        ENTER_NAME_CLASS = 14
        COUNT_ALL = 15
        READ_ONLY_GRID = 22
    End Enum
    Public Enum msgLangage
        MSG122_CSV_SEMICOLON_COMMA = 122
        MSG123_IMPORT_XSLT_CONTROL = 123
    End Enum
    Public Enum EN_Messages
        m_AdminLogin = 75
    End Enum
    Public Enum MessageID
        msgNotAvailable = 78
    End Enum

    Private Const XmlGUI As String = "/GUI/"
    Private Const XmlCLASS As String = "/CLASS/"

    Private Const XmlInformation As String = "/Information/"
    Private Const XmlMessage As String = "/Message/"
    Private Const XmlControl As String = "/Control/"
    Private Const XmlTip As String = "/Tip/"

    Public Const XmlLanguage As String = "Language"
    Public Const XmlLanguageBck As String = "Language-backup"

    Private Const XmlLabelControl As String = "LabelControl"
    Private Const XmlLabelClass As String = "LabelClass"
    Private Const XmlLabelLanguage As String = "LabelLanguage"

    Public Const DefaultCountryName As String = "France"
    Public Const DefaultCountryEN As String = "English"

    Private Const InfoLabel As String = "Language"
    Private Const DialogFormName As String = "LanguageDialog"

    Public currentLanguage As Language = Nothing

    Private readOnlyControlLIst() As String _
    = {"ApplicationCopyright", "ApplicationTitle", "ApplicationVersion", "DatabaseBackupFolderText", _
    "FileMenuRecent", "LabelBeta", "LabelStatusDir", _
        "_Header", "_Group", "_Image", "_Tag"}


#End Region '********************************************************

#Region "Language general functions"
    ''' <summary>
    ''' Log a comment if needed, else display it as an error. 
    ''' It also add the action in the LOG file if it is activated.
    ''' </summary>
    ''' <param name="theInformation">any type of needed comment</param>
    ''' <remarks>called by other function, avoid to use it extensively</remarks>
    Private Sub logIt(theInformation As String)
        ' Logging failures are turned into an addError entry, so logIt never throws to its caller.
        Try
            WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            addError("Language- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    Public Sub LoadAllLibraryLabels(Optional ByVal logActivity As Boolean = False, Optional ByVal saveIt As Boolean = True)
        Try
            ' Without a loaded Language there is nothing to fill, so no window is created and
            ' nothing is saved.
            If currentLanguage Is Nothing Then Exit Sub
            Busy("Adding all default labels...", False, False)
            'Load main window
            currentLanguage.LoadFormLabels()
            'Load all other forms;
            Dim error1 As New ErrorMgnt(logActivity)
            error1.LoadFormLabels()
            error1 = Nothing
            Dim log1 As New LogMgnt(logActivity, Nothing, False)
            log1.LoadFormLabels()
            log1 = Nothing

            Dim ext1 As New ClassExternalLink(logActivity)
            ext1.LoadFormLabels()
            ext1 = Nothing
            Dim hit1 As New ClassHistoryView(logActivity)
            hit1.LoadFormLabels()
            hit1 = Nothing

            Dim cat1 As New ClassCategory(logActivity, "Service")
            cat1.LoadFormLabels()
            cat1 = Nothing

            Dim dic1 As New WordReferenceDialog(logActivity, True, False)
            ' These two dialogs are disposed rather than just released, as they are windows
            ' created only for this pass.
            If dic1 IsNot Nothing Then
                dic1.Dispose()
                dic1 = Nothing
            End If

            Dim imp1 As New ImportOptionMgnt(logActivity)
            imp1.LoadFormLabels()
            imp1 = Nothing
            Dim langu1 As New LanguageMergeDialog(logActivity, True)
            If langu1 IsNot Nothing Then
                langu1.Dispose()
                langu1 = Nothing
            End If


            LoadFormLabelsBusy(logActivity)
            LoadFormLabelsEmail(logActivity)

            LoadFormLabelsCalendar(logActivity)

            LoadFormLabelsTreeView(logActivity)

            LoadFormLabelsDGV(logActivity)

            LoadFormLabelsDialog(logActivity)

            ' A single write at the end holds the labels of all windows loaded above.
            If saveIt Then
                Busy("Writing Labels Database: " & currentLanguage.dataFile, False, False)
                currentLanguage.WriteToFile(Nothing, True, False)
            End If
        Catch ex As Exception
            addError("Language- loading all library labels failed." & "|" & ex.Message, False, False)
        End Try
    End Sub


    ''' <summary>
    ''' Determine if the current application language is French or not
    ''' </summary>
    ''' <returns>return True if the language is French</returns>
    ''' <remarks>Check the Language object current settings</remarks>
    Public Function isFrenchLanguage() As Boolean
        ' On an exception the function keeps this False, so an error reads as "not French".
        isFrenchLanguage = False
        Try
            If currentLanguage Is Nothing Then
                ' Like most entry points here, a default Language is created on first use, so
                ' callers need not load one first.
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            If currentLanguage IsNot Nothing Then
                ' The country name is upper-cased before the match, so "France" and "FRANCE" are
                ' treated alike.
                Return StrIn("FR", currentLanguage.currentCountry.ToUpper, False)
            End If

        Catch ex As Exception
            addError("Language- checking french language operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function
    ''' <summary>
    ''' Determine if the current OS language is French or not
    ''' </summary>
    ''' <returns>return True if the language is French</returns>
    ''' <remarks>Check OS language, not Language object</remarks>
    Public Function isFrenchLanguageOS() As Boolean
        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            ' The culture name is upper-cased before the match, for example "fr-FR" becomes
            ' "FR-FR". This looks at the OS culture, not at the Language settings.
            Return StrIn(System.Windows.Forms.Application.CurrentCulture.Name.ToUpper, "FR", False)
        Catch ex As Exception
            addError("Language- checking french System language operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Set the country of the current language. 
    ''' If no country is given, the default one is taken from the OS language.
    ''' </summary>
    ''' <param name="theCountryValue">Country name to use, else the default one</param>
    ''' <returns>True if the country is set</returns>
    Public Function SetDefaultLanguage(Optional ByVal theCountryValue As String = Nothing) As Boolean
        SetDefaultLanguage = False
        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            If currentLanguage IsNot Nothing Then
                ' Len of Nothing is 0, so both Nothing and "" pick the default. A French OS gives
                ' DefaultCountryName, any other gives DefaultCountryEN.
                If Len(theCountryValue) <= 0 Then
                    If isFrenchLanguageOS() Then
                        Return currentLanguage.SetCountryUsing(DefaultCountryName, False)
                    End If
                    Return currentLanguage.SetCountryUsing(DefaultCountryEN, False)
                End If
                Return currentLanguage.SetCountryUsing(theCountryValue, False)
            End If
        Catch ex As Exception
            addError("Language- setting default language operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Get the message from its number for the provided country name.
    ''' </summary>
    ''' <param name="idName">Number of the message</param>
    ''' <param name="countryName">Name of the country to take the message. No filter if sets to null</param>
    ''' <returns>Return the message or unkownValue if failed</returns>
    Public Function GetMessage(ByVal idName As Integer, Optional ByVal countryName As String = Nothing) As String
        ' Callers get unkownValue if the lookup throws. Other results come from
        ' Language.GetMessage.
        GetMessage = unkownValue
        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            If currentLanguage IsNot Nothing Then
                Return currentLanguage.GetMessage(idName, countryName, False)
            End If
        Catch ex As Exception
            addError("Language- getting message operation failed: " & idName & ":" & countryName & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Get the message of a window from its number for the provided country name.
    ''' </summary>
    ''' <param name="formName">Name of the window</param>
    ''' <param name="idName">Number of the message</param>
    ''' <param name="countryName">Name of the country to take the message. No filter if sets to null</param>
    ''' <returns>Return the message or unkownValue if failed</returns>
    Public Function GetFormMessage(ByVal formName As String, ByVal idName As Integer, Optional ByVal countryName As String = Nothing) As String
        GetFormMessage = unkownValue
        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            If currentLanguage IsNot Nothing Then
                Return currentLanguage.GetFormMessage(formName, idName, countryName)
            End If
        Catch ex As Exception
            addError("Language- getting message window value operation failed: " & formName & ":" & idName & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Check the current language and country. 
    ''' If null, country name id set by default, Form is addedd if need,
    ''' Then fetch from this form's language database all labels anbd reference them in the Form by adding the Form's controls missing.
    ''' </summary>
    ''' <param name="theCountry">The label country name, else use the current setting</param>
    ''' <param name="forceLoading">Force to retreive the labels from the form in case the Language DB is already using it</param>
    ''' <returns>Return true of all operations are sucessful</returns>
    ''' <remarks></remarks>
    Public Function GetObjectForm(ByVal theForm As Form, ByVal componentList As IContainer,
                        Optional ByVal theCountry As String = Nothing,
                        Optional ByVal forceLoading As Boolean = False) As Boolean
        GetObjectForm = False
        Try
            GetObjectForm = GetObjectForm(currentLanguage, theForm, componentList, theCountry, forceLoading)
        Catch ex As Exception
            addError("Language- component and control load: " & theCountry & ":" & theForm.Text & "|" & ex.Message, False, False)
        End Try
    End Function
    ''' <summary>
    ''' Check the language provided and check the validity. 
    ''' If null, country name id set by default, Form is addedd if need,
    ''' Then fetch from this form's language database all labels anbd reference them in the Form by adding the Form's controls missing.
    ''' </summary>
    ''' <param name="theCountry">The label country name, else use the current setting</param>
    ''' <param name="forceLoading">Force to retreive the labels from the form in case the Language DB is already using it</param>
    ''' <returns>Return true of all operations are sucessful</returns>
    ''' <remarks></remarks>
    Public Function GetObjectForm(ByRef theLanguage As Language, ByVal theForm As Form,
                        ByVal componentList As IContainer,
                        Optional ByVal theCountry As String = Nothing,
                        Optional ByVal forceLoading As Boolean = False) As Boolean
        GetObjectForm = False
        Try
            If theLanguage Is Nothing Then
                theLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            If theLanguage IsNot Nothing Then
                ' The last two arguments leave the title and list view settings off here.
                ' DisplayLanguage passes its own values.
                Return theLanguage.GetObjectForm(theForm, componentList, theCountry, forceLoading, False, False)
            Else : logIt("Unable to load Form's componenent to null language datatbase.")
            End If

        Catch ex As Exception
            addError("Language- untable to load the components and controls: " & theCountry & ":" & theForm.Text & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Get the country label from the provided country name. 
    ''' If not success, the current country name is taken.
    ''' </summary>
    ''' <param name="className">Name of the class to fetch the label into</param>
    ''' <param name="idName">Number of the label within a collection of labels</param>
    ''' <param name="countryName">Name of the country to take the label. No filter if sets to null</param>
    ''' <returns>Return the value of the class label or unkonnValue if failed</returns>
    ''' <remarks></remarks>
    Public Function GetClassLabel(ByVal className As String, ByVal idName As Integer, Optional ByVal countryName As String = Nothing) As String
        GetClassLabel = unkownValue
        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            If currentLanguage IsNot Nothing Then
                Return currentLanguage.GetClassMessage(className, idName, countryName)
            End If
        Catch ex As Exception
            addError("Language- getting class label operation failed: " & idName & ":" & countryName & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Determine if the provided country name exists in the database. If it is missing, force the progam to add it if this option is set to true.
    ''' Also check if the Form is correctly defined in the database collection.
    ''' </summary>
    ''' <param name="countryName">Name of the country to check</param>
    ''' <param name="formName">Name of the form to add in the collection</param>
    ''' <param name="addIt">If set to true, the coutry or Form is added in the collection</param>
    ''' <param name="displayErr">If set to true, a message error will be displayed to the user.</param>
    ''' <returns>Return true if the coutny and/or Form exist in the database even if it had been added.</returns>
    ''' <remarks></remarks>
    Public Function CheckCountryAndForm(ByVal countryName As String, ByVal formName As String, _
                                        Optional ByVal addIt As Boolean = False, _
                                        Optional ByVal displayErr As Boolean = False) As Boolean
        CheckCountryAndForm = False
        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If

            If currentLanguage IsNot Nothing Then
                Return currentLanguage.CheckCountryAndForm(countryName, formName, addIt, displayErr)
            Else : logIt("Unable to check Form's country name to null language datatbase.")
            End If

        Catch ex As Exception
            ' displayErr also decides whether this error is shown to the user.
            addError("Language- checking Country and Form: " & countryName & "\" & formName & _
                     "|" & ex.Message, displayErr, False)
        End Try
    End Function

    ''' <summary>
    ''' Write the language database to file
    ''' </summary>
    ''' <param name="xmlFile">File name to write the database (if not null, the default database file name is changed)</param>
    ''' <returns>TRUE if file writing is sucessful</returns>
    ''' <remarks></remarks>
    Public Function WriteLanguageToFile(Optional ByVal xmlFile As String = Nothing, Optional ByVal saveFileBefore As Boolean = True) As Boolean
        WriteLanguageToFile = False
        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If
            If currentLanguage IsNot Nothing Then
                Return currentLanguage.WriteToFile(xmlFile, saveFileBefore, False)
            Else : logIt("Unable to write data to null language datatbase.")
            End If
        Catch ex As Exception
            addError("Language- writing all data in file opération failed: " & xmlFile & _
                     "|" & ex.Message, False, False)
        End Try

    End Function

    ''' <summary>
    ''' Depth-first search: each control is checked before its children, and the first match by
    ''' exact, case-sensitive Name is returned. Nothing is returned when the collection is Nothing,
    ''' empty or has no match.
    ''' </summary>
    Private Function GeControlByName(ByVal theControls As Control.ControlCollection, ByVal theName As String) As Control
        GeControlByName = Nothing
        Try
            If theControls Is Nothing Then Exit Function
            If theControls.Count <= 0 Then Exit Function
            For Each ctl As Control In theControls
                If ctl.Name = theName Then
                    Return ctl
                End If
                ' The result of the child search is kept only when a match was found. Otherwise
                ' the loop goes on with the next sibling.
                GeControlByName = GeControlByName(ctl.Controls, theName)
                If GeControlByName IsNot Nothing Then Exit Function
            Next
        Catch ex As Exception
            addError("Language- unable to get Control by name: " & theName & "|" & ex.Message, False, False)
        End Try
    End Function
#End Region '********************

#Region "Language app language Form functions"
    ''' <summary>
    ''' Open from file(default or given) the language database
    ''' </summary>
    ''' <param name="theFile">Name of the file to load</param>
    ''' <returns>TRUEif operation successfull</returns>
    ''' <remarks></remarks>
    Public Function LoadAppLanguage(ByVal theFile As String, Optional traceActivity As Boolean = False,
                                    Optional backupFolder As String = Nothing,
                                    Optional ByVal backupFileBefore As Boolean = False,
                                    Optional dontRunBack As Boolean = True) As Boolean
        LoadAppLanguage = False
        Try
            logIt("Load language data from file: " & theFile)
            ' currentLanguage is cleared before the constructor runs. If loading throws, it stays
            ' Nothing and the next lazy call (GetMessage, SetDefaultLanguage...) builds a default
            ' Language instead of keeping the old data.
            currentLanguage = Nothing
            currentLanguage = New Language(theFile, Nothing, traceActivity, backupFileBefore,
                                           backupFolder, True, dontRunBack)
            If currentLanguage IsNot Nothing Then
                Return True
            End If
        Catch ex As Exception
            addError("Language- unable to read labels' Form" & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Load the language of all controls and menu items for the provided Form.
    ''' </summary>
    ''' <param name="theForm">The form to load</param>
    ''' <returns>true if successfull</returns>
    ''' <remarks>Check the correct form and country name exist, load all its labels and tips</remarks>
    Public Function ReadLabelWindow(ByRef theForm As Form, ByVal componentList As IContainer,
                            Optional ByVal theCountry As String = Nothing, Optional ByVal dontLoadEmptyLabel As Boolean = True,
                            Optional ByVal addIt As Boolean = False) As Boolean
        ReadLabelWindow = False
        Try
            ' Unlike the other entry points, no default Language is created here. Without one,
            ' nothing is applied and False is returned.
            If currentLanguage IsNot Nothing Then
                logIt("Loading all window control Labels and Tips: [" & theForm.Name & "] " & theCountry)
                ' dontLoadEmptyLabel is passed on so that, by default, empty labels in the
                ' database do not overwrite text already on the controls.
                If currentLanguage.SetObjectForm(theForm, componentList, theCountry, dontLoadEmptyLabel, addIt) Then
                    Return True
                Else
                    logIt("Language- unable to read labels of Form: " & theForm.Name & " - " & currentLanguage.currentCountry)
                End If
            End If
        Catch ex As Exception
            addError("Language- unable to read labels' Form." & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Manage to give the event code, to display the Form to add or update the label of this form.
    ''' if the event is not related to label function, return false.
    ''' </summary>
    ''' <param name="theForm">Form to threat</param>
    ''' <param name="componentList">container of the Form </param>
    ''' <param name="theEvent">Event code</param>
    ''' <returns>true if Form is displayed with its label allow to be change, false if event is not trapped</returns>
    ''' <remarks></remarks>
    Public Function DisplayLanguage(ByVal theForm As Form, ByVal componentList As IContainer, ByVal theEvent As Integer,
                                    Optional ByVal dontChangeTitle As Boolean = False,
                                    Optional ByVal dontAddLV As Boolean = False,
                                    Optional ByVal traceActivity As Boolean = False) As Boolean
        DisplayLanguage = False
        Try
            ' No default Language is created here. The user sees this error because the label
            ' window cannot work without a database.
            If currentLanguage Is Nothing Then
                addError("Language- unable do display Form language with null object." & "|" & theEvent, True, False)
                Exit Function
            End If
            logIt("Ask to display Window's Labels & Messages: " & theForm.Name)
            If (theForm IsNot Nothing) And ((componentList IsNot Nothing) Or (theForm.Controls IsNot Nothing)) Then
                Dim forceGetLabel As Boolean = False
                ' Ctrl+Alt+L uses labels already in the database and first adds the current
                ' country and this form if they are missing. Ctrl+Alt+K forces reading the labels
                ' from the form's controls. The same flag is passed to DisplayLabelForm so the
                ' display knows the labels came from the form.
                If theEvent = Keys.L Then
                    logIt("Display Window's Labels & Messages (L): " & theForm.Name)
                    If Not currentLanguage.CheckCountryAndForm(currentLanguage.currentCountry, theForm.Name, True, True) Then
                        logIt("Unable to check correctly the language and the window: " & theForm.Name & "\" & theEvent)
                    End If
                    If Not currentLanguage.GetObjectForm(theForm, componentList, Nothing, False, dontChangeTitle, dontAddLV) Then
                        logIt("Unable to load current Form's labels: " & theEvent)
                    End If
                ElseIf theEvent = Keys.K Then
                    forceGetLabel = True
                    logIt("Force getting current screen's labels from Form to display it (K): " & theForm.Name)
                    If Not currentLanguage.GetObjectForm(theForm, componentList, Nothing, True, dontChangeTitle, dontAddLV) Then
                        logIt("Unable to force current Form's labels loading: " & theEvent)
                    End If
                Else ' Key is not matching requirement, so Exit 
                    ' Any other key returns False. CheckDisplayLanguageKeyPress takes False as a
                    ' cancel and reloads the database from file.
                    Exit Function
                End If
                Return currentLanguage.DisplayLabelForm(theForm.Name, Nothing, False, forceGetLabel, False)
            End If
        Catch ex As Exception
            addError("Language- displaying Form language operation failed: " & theEvent & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Check if the Form key sequence is matching the requirements, 
    ''' then display the Form with all its labels, properly set.
    ''' </summary>
    ''' <param name="theForm">Form to handle</param>
    ''' <param name="componentList">Container of the Form's components</param>
    ''' <param name="theEvent">keys pressed</param>
    ''' <returns>True if Form's labels can be changed. False if no modification.</returns>
    ''' <remarks></remarks>
    Public Function CheckDisplayLanguageKeyPress(ByVal theForm As Form, ByVal componentList As IContainer,
                                            ByVal theEvent As KeyEventArgs, _
                                            Optional ByVal dontChangeTitle As Boolean = False,
                                            Optional ByVal dontAddLV As Boolean = False) As Boolean
        CheckDisplayLanguageKeyPress = False
        Try
            If theEvent Is Nothing Then Exit Function
            ' Only Ctrl+Alt combinations are handled. Other keys return False without touching the
            ' database, but NotBusy in Finally still runs.
            If theEvent.Control And theEvent.Alt Then
                If DisplayLanguage(theForm, componentList, theEvent.KeyCode, dontChangeTitle, dontAddLV, False) Then
                    Busy(Nothing, False, False)
                    ' After a confirmed edit, the labels are applied back to the window so the
                    ' change shows at once.
                    If Not ReadLabelWindow(theForm, componentList, Nothing, True, False) Then
                        addError("Language- Unable to set labels' language: " & theForm.Name & "|" & currentLanguage.currentCountry, False, False)
                    Else
                        Return True
                    End If
                Else
                    Busy(Nothing, False, False)
                    logIt("Cancel Language window display return code: " & theForm.Name)
                    ' On cancel, the database is read again from its file, so label changes held
                    ' only in memory are dropped.
                    If Not LoadAppLanguage(currentLanguage.dataFile, currentLanguage.logActivity, Nothing, False, True) Then
                        addError("Language- Unable to reload labels' language: " & theForm.Name & "|" & currentLanguage.currentCountry, False, False)
                    End If
                End If
            End If
        Catch ex As Exception
            addError("Language- checking keys Form language operation failed: " & theForm.Name & "|" & ex.Message, False, False)
        Finally
            ' Runs on every path, including errors and keys that are not handled, so a Busy state
            ' set above is always cleared.
            NotBusy(False)
        End Try
    End Function
#End Region '*********************************************************


#Region "Language dedicated Form functions"
    Public Function CheckLanguageFormKeyPress(ByVal theForm As Form, ByVal theEvent As KeyEventArgs, Optional ByVal traceActivity As Boolean = False) As Boolean
        CheckLanguageFormKeyPress = False
        Try
            If theForm Is Nothing Then Exit Function
            ' Ctrl+Alt+L here exports the form's labels to a file the user chooses. A separate
            ' Language object is used, so currentLanguage and its file are left untouched.
            If (theEvent.Control) And (theEvent.Alt) And (theEvent.KeyCode = Keys.L) Then
                Dim langu1 As String = DialogFileSave(GetMessage(24, Nothing), "xml", _
                                                          GetMessage(4, Nothing) & ".xml", GetMessage(5, Nothing), Nothing, True)
                If Len(langu1) > 0 Then
                    Dim theLanguage As New Language(langu1, Nothing, traceActivity, False, Nothing, True, True)
                    If theLanguage IsNot Nothing Then
                        Dim countryName As String = DialogText(GetMessage(6, Nothing), GetMessage(7, Nothing), _
                                                               theLanguage.currentCountry, False, Nothing, True, False, False)
                        If Len(Trim(countryName)) > 0 Then
                            ' First letter upper case, rest lower case: "fRANCE" gives "France". A
                            ' single letter "x" gives "X", because Right with length 0 returns "".
                            countryName = UCase(Left(countryName, 1)) & LCase(Right(countryName, Len(countryName) - 1))
                            If Not theLanguage.SetCountryUsing(countryName, False) Then logIt("Unable to set empty country. Default is used.")
                        End If
                        If Not theLanguage.GetObjectForm(theForm, Nothing, False, False, False) Then logIt("Unable to load current Form: " & theForm.Name)
                        ' The object is turned into XML before WriteToFile, so the saved file
                        ' holds the labels just read from the form.
                        theLanguage.InitToXML(Nothing, False)
                        theLanguage.WriteToFile(Nothing, True, False)
                    End If
                Else : logIt("Unable to create dedicated Language object.")
                End If
            End If
        Catch ex As Exception
            addError("Language- unable to check keys of dedicated Language form" & "|" & ex.Message, False, False)
        End Try
    End Function

    Public Function OpenLanguageObject(Optional ByVal theLanguageDB As Language = Nothing, _
                                        Optional ByVal backupFileBefore As Boolean = False, _
                                        Optional ByVal backupFolder As String = Nothing, _
                                        Optional traceActivity As Boolean = False,
                                        Optional dontRunBack As Boolean = True,
                                        Optional openFolder As String = Nothing) As Boolean
        OpenLanguageObject = False
        Try
            ' Order of choice: the given database first, then currentLanguage, then a new default
            ' object. A newly created one is not stored in currentLanguage.
            Dim checkLanguage As Language = currentLanguage
            If theLanguageDB IsNot Nothing Then checkLanguage = theLanguageDB
            If checkLanguage Is Nothing Then checkLanguage = New Language(Nothing, Nothing, traceActivity, False, Nothing, True, True)
            If checkLanguage IsNot Nothing Then
                ' When the data file already exists, True is returned at once without reading it
                ' again. The open dialog only appears when the file is missing.
                If Not File.Exists(checkLanguage.dataFile) Then
                    OpenLanguageObject = checkLanguage.OpenFromFile(DialogFileOpen(GetMessage(24, Nothing), "xml",
                                                              GetMessage(4, Nothing) & ".xml", GetMessage(8, Nothing),
                                                              openFolder, False, False, True, True),
                                                              Nothing, backupFileBefore, backupFolder, dontRunBack)
                Else : Return True
                End If
            End If
        Catch ex As Exception
            addError("Language- unable to open language file." & "|" & ex.Message, False, False)
        End Try
    End Function


    ''' <summary>
    ''' Ask the user which file is to open and allocate the dedicated Language object.
    ''' Then force the reading of its properties and labels, by calling the call of
    ''' the dedicated Language object's property.
    ''' </summary>
    ''' <returns>true if action is successfull else return false if the user has cancel the operation</returns>
    ''' <remarks></remarks>
    Public Function CheckLanguageObject_(Optional ByVal defaultFile As String = Nothing,
                                        Optional ByVal saveFileBefore As Boolean = True,
                                        Optional ByVal theLanguageDB As Language = Nothing,
                                        Optional traceActivity As Boolean = False) As Boolean
        CheckLanguageObject_ = False
        Try
            Dim langu1 As String = defaultFile
            ' The file dialog and country prompt only appear when no Language existed yet and no
            ' defaultFile was given.
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, traceActivity, False, Nothing, True, True)
                If Len(langu1) <= 0 Then
                    langu1 = DialogFileSave(GetMessage(24, Nothing), "xml",
                                                          GetMessage(4, Nothing) & ".xml", GetMessage(8, Nothing), Nothing, True)
                    ' A file name that does not exist ends here with False, before any Language is
                    ' opened.
                    If IO.File.Exists(langu1) Then
                        ' The existing file is backed up before it is read, so a failed open or a
                        ' later write can be undone from the copy.
                        If saveFileBefore Then BackupFile(langu1, "sav", True, False, Nothing, Nothing)
                        Dim countryName As String = DialogText(GetMessage(6, Nothing), GetMessage(7, Nothing),
                                                               currentLanguage.currentCountry, False, Nothing, True, False, False)
                        If Len(Trim(countryName)) > 0 Then
                            ' TitleCase is used here. The branch below builds the same
                            ' capitalisation by hand.
                            currentLanguage.SetCountryUsing(TitleCase(countryName), False)
                        Else : logIt("Language checking cancelled, country field is empty. Default is used.")
                        End If
                    Else
                        Exit Function
                    End If
                End If
            End If
            Dim checkLanguage As Language = currentLanguage
            If theLanguageDB IsNot Nothing Then checkLanguage = theLanguageDB
            Busy("Opening new Language DB: " & langu1, False, False)
            ' A successful open is written back at once with a backup first, so the file is in the
            ' current format.
            If checkLanguage.OpenFromFile(langu1) Then
                Return checkLanguage.WriteToFile(Nothing, True, False)
            ElseIf Len(defaultFile) > 0 Then
                checkLanguage.dataFile = defaultFile
                logIt("Assign new destination of language file DB: " & defaultFile)
                Dim newCountry As String = DialogText(GetMessage(6, Nothing), GetMessage(7, Nothing),
                                                               checkLanguage.currentCountry, False, Nothing, True, False, False)
                If Len(Trim(newCountry)) > 0 Then
                    ' Same capitalisation as above, for example "ENGLISH" gives "English".
                    newCountry = UCase(Left(newCountry, 1)) & LCase(Right(newCountry, Len(newCountry) - 1))
                    Return checkLanguage.SetCountryUsing(newCountry, False)
                Else : logIt("Language checking cancelled, country field is empty. Default is used.")
                End If
            End If
        Catch ex As Exception
            addError("Language- unable to check object allocation: " & defaultFile & "|" & ex.Message, False, False)
        End Try
    End Function
    '********************************************


#End Region '****************************************************************

#Region "Language export to MGE file to xml data"

    ''' <summary>
    ''' Let's see what are the labels of this version
    ''' </summary>
    ''' <remarks>Obsolete</remarks>
    Public Sub ReadMGEv1(ByVal theFile As String)
        Try
            If Not File.Exists(theFile) Then
                Exit Sub
            End If
            ' Only types allowed by MessageStructV1Binder can be created while reading this file.
            Dim bin As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            bin.Binder = New MessageStructV1Binder()
            Dim BinaryBuffer As Byte()
            BinaryBuffer = My.Computer.FileSystem.ReadAllBytes(theFile)
            Dim aMessageStructV1 As MessageStructV1 = bin.Deserialize(
                                            New MemoryStream(BinaryBuffer))
            If Not File.Exists(theFile) Then Exit Sub
        Catch ex As Exception
            addError("Language- reading MGE v1 data operation failed: " & theFile & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Only lets the types of the MGE v1 structure be read from a file.
    ''' </summary>
    Private Class MessageStructV1Binder
        Inherits Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Matches on the type's full name only and ignores assemblyName, so the same type from any
        ''' assembly is accepted. Any name not in this list throws, and ReadMGEv1 catches and logs
        ''' that, so an unexpected file is never read into other types.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' The names compared here are full names such as "System.String[]" for String() and
            ' "System.Int64" for Long. If a field of MessageStructV1 gets a new type, add it here
            ' or every read of an MGE v1 file fails with SerializationException.
            Dim allowedTypes() As Type = {GetType(MessageStructV1), GetType(String()), GetType(Long), GetType(Integer), GetType(DateTime)}
            For Each allowedType As Type In allowedTypes
                If allowedType.FullName = typeName Then Return allowedType
            Next
            Throw New Runtime.Serialization.SerializationException("Unexpected type in MGE file: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Message data stucture as explained into the MGE program
    ''' </summary>
    ''' <remarks>This is version 2 of the MGE process</remarks>
    Public Structure MessageStruct
        ''' <summary>
        ''' Fields marked Shared belong to the type, not to each value, so every MessageStruct sees
        ''' the same arrays. Only Id, theType, theID and theTime are per value. theMessage(300)
        ''' holds 301 strings, indexes 0 to 300.
        ''' </summary>
        Public Shared theCategory(50) As String
        Public Shared theLabel(50) As String
        Public Id As Long
        Public Shared theMessage(300) As String
        Public Shared theOriginal(300) As String
        Public Shared theOther(30) As String
        Public theType As Integer                '1-DBMSG/2-MBOX, 3-MSGBOX, 4, DBLABEL
        Public theID As Long                     'NA 1, ResourceID 2,
        Public Shared theDate(12) As String
        Public theTime As DateTime
    End Structure

    ''' <summary>
    ''' Message data stucture as explained into the MGE program (Message Generator Expert)
    ''' </summary>
    ''' <remarks>This is the original version (1) of the MGE process. No more used</remarks>
    Public Class MessageStructV1
        ''' <summary>
        ''' Field types must stay within the types BindToType allows (String(), Long, Integer,
        ''' DateTime). A VB array declared (50) holds 51 items, indexes 0 to 50.
        ''' </summary>
        Private Id As Long
        Private theType As Integer                '1-DBMSG/2-MBOX, 3-MSGBOX, 4, DBLABEL
        Private theCategory(50) As String
        Private theLabel(50) As String
        Private theID As Long                     'NA 1, ResourceID 2,
        Private theMessage(300) As String
        Private theOriginal(300) As String
        Private theOther(30) As String
        Private theDate(12) As String
        Private theTime As DateTime
        Public Sub New()
        End Sub
    End Class

#End Region '***************************************************


#Region "Control/Tips and language class feature"
    ''' <summary>
    ''' Load and store labels and tips belonging to one form.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class LabelControl
        Inherits ClassLogIt

        Private _formTitle As String
        Public Property Title(Optional ByVal updateDate As Boolean = True) As String
            Get
                Return _formTitle
            End Get
            Set(ByVal value As String)
                ' VB string comparison treats Nothing and "" as equal, so setting "" on a Nothing
                ' title changes nothing. An equal value never touches Changed.
                If _formTitle <> value Then
                    ' Pass updateDate False to set the title while loading without marking the
                    ' labels as changed.
                    If updateDate Then Me.Changed = Now()
                    _formTitle = value
                End If
            End Set
        End Property

        Default Public Property Label(ByVal updateDate As Boolean) As String
            Get
                Return Title(updateDate)
            End Get
            Set(ByVal value As String)
                Title(updateDate) = value
            End Set
        End Property
        Public Property labelTitle() As String
            Get
                Return Title
            End Get
            Set(ByVal value As String)
                Title = value
            End Set
        End Property

        ''' <summary>
        ''' Keys are control names. A SortedDictionary keeps them in key order when read, and one
        ''' name maps to only one label.
        ''' </summary>
        Private _theControlList As SortedDictionary(Of String, String)
        Public Property theControlList() As SortedDictionary(Of String, String)
            Get
                Return _theControlList
            End Get
            Set(ByVal value As SortedDictionary(Of String, String))
                ' Replacing the whole dictionary does not update Changed. Only the title setter
                ' does that.
                _theControlList = value
            End Set
        End Property

        Private Property _ControlListChanged As DateTime

        Private _theTipList As SortedDictionary(Of String, String)

        ''' <summary>
        ''' Messages are keyed by number, like the msg ids at the top of this module.
        ''' </summary>
        Private _theMessageList As SortedDictionary(Of Integer, String)
    End Class

#End Region '*********************************************************************
End Module
