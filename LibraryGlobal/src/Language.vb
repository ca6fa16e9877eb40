Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports LogEventManagement
Imports ErrorListManagement
Imports LanguageControl

Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

        ' The main list of languages managed
        Private _LabelsByCountry As Dictionary(Of String, LabelLanguage)

#Region "Properties"

        ''' <summary>
        ''' Get the number of Tip for a country
        ''' </summary>
        ''' <param name="theCountry">Name of the country to check</param>
        Public ReadOnly Property CountryTipCount(ByVal theCountry As String) As Integer
            Get
                ' A failed check exits with the property's default, 0, so an unknown country
                ' counts the same as one with no tips; the reason goes only to the log. Forms with
                ' 3 and 5 tips give 8.
                Dim _Counting As Integer = 0

                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get all Tip count, operation failed: " & theCountry)
                    Exit Property

                End If

                If _LabelsByCountry(theCountry).formList IsNot Nothing Then
                    For Each _FormName As String In _LabelsByCountry(theCountry).formList.Keys
                        _Counting = _Counting + _LabelsByCountry(theCountry).formList(_FormName).CountTipList

                    Next

                End If

                Return _Counting

            End Get
        End Property

        ''' <summary>
        ''' Get the number of Tip for a country and a form 
        ''' </summary>
        ''' <param name="theCountry">Name of the country to check</param>
        ''' <param name="theForm">Name of the Form where to count Tips</param>
        Public ReadOnly Property CountryTipCount(ByVal theCountry As String, ByVal theForm As String) As Integer
            Get
                ' Returns 0 on a failed check or when the country has no form list.
                Dim _Counting As Integer = 0

                If Not CheckCountryAndForm(theCountry, theForm) Then
                    logIt("Unable to get Tip count, operation failed: " & theCountry & "\" & theForm)
                    Exit Property

                End If

                If _LabelsByCountry(theCountry).formList IsNot Nothing Then
                    Return _LabelsByCountry(theCountry).formList(theForm).CountTipList

                End If

                Return _Counting

            End Get
        End Property

        ''' <summary>
        ''' Get the number of Class for a country
        ''' </summary>
        ''' <param name="theCountry">Name of the country to check</param>
        Public ReadOnly Property CountryClassCount(ByVal theCountry As String) As Integer
            Get
                ' Returns 0 when the country is unknown, otherwise CountclassList as the country
                ' reports it.
                Dim _Counting As Integer = 0

                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get Form count, country is unknow: " & theCountry)
                    Exit Property

                End If

                Return _LabelsByCountry(theCountry).CountclassList

            End Get
        End Property

        ''' <summary>
        ''' Get the number of Class for all countries
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property CountryMsgClassCount() As Integer
            Get
                ' Sums the messages of every class in every country, so a message present in two
                ' languages counts twice. For example, two countries, each with classes of 3 and 4
                ' messages, give 14. There is no guard or Try here, so _LabelsByCountry must
                ' already be set.
                Dim _Counting As Integer = 0

                For Each _CountryName As String In _LabelsByCountry.Keys

                    If _LabelsByCountry(_CountryName).classList IsNot Nothing Then
                        For Each _classe As String In _LabelsByCountry(_CountryName).classList.Keys
                            _Counting = _Counting + _LabelsByCountry(_CountryName).classList(_classe).Count
                        Next

                    End If

                Next

                Return _Counting
            End Get
        End Property

        ''' <summary>
        ''' Get the number of Class message for a country
        ''' </summary>
        ''' <param name="theCountry">Name of the country to check</param>
        Public ReadOnly Property CountryMsgClassCount(ByVal theCountry As String) As Integer
            Get
                ' Per-country form of the sum over all countries. Returns 0 for an unknown country
                ' or a missing class list.
                Dim _Counting As Integer = 0

                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get all Class Message count, operation failed: " & theCountry)
                    Exit Property

                End If

                If _LabelsByCountry(theCountry).classList IsNot Nothing Then
                    For Each _classeName As String In _LabelsByCountry(theCountry).classList.Keys
                        _Counting = _Counting + _LabelsByCountry(theCountry).classList(_classeName).Count

                    Next

                End If

                Return _Counting

            End Get
        End Property

        ''' <summary>
        ''' Get the number of Class message for a country and a class 
        ''' </summary>
        ''' <param name="theCountry">Name of the country to check</param>
        ''' <param name="theClass">Name of the Class where to count Messages</param>
        Public ReadOnly Property CountryMsgClassCount(ByVal theCountry As String, ByVal theClass As String) As Integer
            Get
                ' Returns 0 on a failed check or when the country has no class list.
                Dim _Counting As Integer = 0

                If Not CheckCountryAndClass(theCountry, theClass, False) Then
                    logIt("Unable to get Message count, operation failed: " & theCountry & "\" & theClass)
                    Exit Property

                End If

                If _LabelsByCountry(theCountry).classList IsNot Nothing Then
                    Return _LabelsByCountry(theCountry).classList(theClass).Count

                End If

                Return _Counting

            End Get
        End Property

#End Region

#Region "Country level"

        ''' <summary>
        ''' Get a country
        ''' </summary>
        ''' <param name="countryName">name of country to get</param>
        ''' <returns>Return the country object or nothing if not exist</returns>
        Public Function GetCountry(ByVal countryName As String) As LabelLanguage
            ' Returns Nothing on any failure, with the reason sent to addError or the log, so
            ' callers must test for Nothing.
            GetCountry = Nothing

            Try
                If _LabelsByCountry Is Nothing Then
                    addError(InfoLabel & "- unable to get country, list is empty.|Language")
                    Exit Function

                ElseIf _LabelsByCountry.Count < 0 Then
                    logIt("Unable to get country, there is no Country")
                    Exit Function

                ElseIf Not CheckCountry(countryName) Then  ' Ensure new country is not existing
                    addError(InfoLabel & "- unable to get Country, it does not exist.|" & countryName)
                    Exit Function

                Else ' Record message by country
                    Return _LabelsByCountry(countryName)

                End If

            Catch ex As Exception
                addError(InfoLabel & "- getting country operation failed.|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Get all countries name
        ''' </summary>
        ''' <returns>Return a collection of countries name</returns>
        Public Function GetCountries() As Collection
            ' Returns Nothing only when the list is missing or an exception occurs; an empty list
            ' gives an empty Collection. This is the Visual Basic Collection, indexed from 1, and
            ' it holds the keys only.
            GetCountries = Nothing

            Try
                If _LabelsByCountry Is Nothing Then
                    addError(InfoLabel & "- unable to get countries, list is empty.|Language")
                    Exit Function

                ElseIf _LabelsByCountry.Count < 0 Then
                    logIt("Unable to get list, there is no Country")
                    Exit Function

                Else ' Record message by country
                    GetCountries = New Collection()

                    For Each _countryName As String In _LabelsByCountry.Keys
                        GetCountries.Add(_countryName)

                    Next

                End If

            Catch ex As Exception
                addError(InfoLabel & "- getting country list operation failed.|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Get all countries name with a title
        ''' </summary>
        ''' <returns>Return a collection of countries name with their title</returns>
        Public Function GetCountriesTitles(Optional ByVal theSeparator As String = "]|[") As Collection
            ' Each entry is the key, then theSeparator, then the value the default indexer gives
            ' for True, which SaveAferDisplay fills from the title box. Key "en" with title
            ' "English" gives "en]|[English". Callers that split the entries need a separator that
            ' no key or title contains.
            GetCountriesTitles = Nothing

            Try
                If _LabelsByCountry IsNot Nothing Then
                    GetCountriesTitles = New Collection()

                    For Each _countryName As String In _LabelsByCountry.Keys
                        GetCountriesTitles.Add(_countryName & theSeparator & _LabelsByCountry(_countryName)(True))

                    Next

                Else
                    addError(InfoLabel & "- unable to get countries with title, list is empty.|Language")

                End If

            Catch ex As Exception
                addError(InfoLabel & "- getting country language list with title operation failed: " & theSeparator & "|" & ex.Message)

            End Try

        End Function

#End Region
#Region "Form Contol level"

        ''' <summary>
        ''' Get all forms contain on a country db
        ''' </summary>
        ''' <param name="theCountry">Country's name to get forms from</param>
        ''' <returns>The collection of forms found, something else if method failed</returns>
        Public Function GetForms(ByVal theCountry As String) As Collection
            ' Returns Nothing when the country is unknown or has no form list. Otherwise it
            ' returns the form names only, in a Collection indexed from 1.
            GetForms = Nothing

            Try
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get Forms list, country is unknow: " & theCountry)
                    Exit Function

                ElseIf _LabelsByCountry(theCountry).formList Is Nothing Then
                    logIt("Unable to get list, Form list is null")
                    Exit Function

                ElseIf _LabelsByCountry(theCountry).formList.Count < 0 Then
                    logIt("Unable to get list, there is no Form")
                    Exit Function

                Else ' Record message by country
                    GetForms = New Collection()

                    For Each _formName As String In _LabelsByCountry(theCountry).formList.Keys
                        GetForms.Add(_formName)

                    Next

                End If

            Catch ex As Exception
                addError(InfoLabel & "- getting Form list operation failed.|" & ex.Message)

            End Try

        End Function

#End Region
#Region "Messages Class level"

        ''' <summary>
        ''' Get all Classes contains on a country db
        ''' </summary>
        ''' <param name="theCountry">Country's name to get Classes from</param>
        ''' <returns>The collection of Classes found, something else if method failed</returns>
        Public Function GetClasses(ByVal theCountry As String) As Collection
            ' Returns Nothing when the country is unknown or has no class list. Otherwise it
            ' returns the class names only, in a Collection indexed from 1.
            GetClasses = Nothing

            Try
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get Classes list, country is unknow: " & theCountry)
                    Exit Function

                ElseIf _LabelsByCountry(theCountry).classList Is Nothing Then
                    logIt("Unable to get list, Class list is null")
                    Exit Function

                ElseIf _LabelsByCountry(theCountry).classList.Count < 0 Then
                    logIt("Unable to get list, there is no Class")
                    Exit Function

                Else ' Record message by country
                    GetClasses = New Collection()

                    For Each _ClassName As String In _LabelsByCountry(theCountry).classList.Keys
                        GetClasses.Add(_ClassName)

                    Next

                End If

            Catch ex As Exception
                addError(InfoLabel & "- getting Class list operation failed.|" & ex.Message)

            End Try

        End Function

#End Region
#Region "Languages Management"
        ''' <summary>
        ''' No checks are made here. An unknown country or a missing country list throws, and the
        ''' Catch turns that into Nothing with an addError entry.
        ''' </summary>
        Public Function GetLabels(ByVal theCountry As String) As SortedDictionary(Of Integer, String)
            GetLabels = Nothing

            Try
                Return _LabelsByCountry(theCountry).labelList

            Catch ex As Exception
                addError(InfoLabel & "- generic labels getting operation failed: " & theCountry & "|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Copy country messages (labels, forms and class) et write a copy with a different name
        ''' </summary>
        ''' <param name="countryName">Name of the country to copy messages from</param>
        ''' <param name="newCountryName">The name of the new country to copy messages to</param>
        ''' <returns>Return False if internal error, True else</returns>
        ''' <remarks></remarks>
        Public Function Clone(ByVal countryName As String, ByVal newCountryName As String, _
                              Optional ByVal updateCreatedDate As Boolean = True) As Boolean
            ' Returns False, with the list unchanged, when any check below fails or the form copy
            ' fails. Len gives 0 for Nothing as well as for an empty string, so both are rejected
            ' as names.
            Clone = False
            Dim _messagesByCountry As LabelLanguage

            Try
                If _LabelsByCountry Is Nothing Then
                    addError(InfoLabel & "- unable to duplicate labels, labels' list is empty|Language")
                    Exit Function

                ElseIf _LabelsByCountry.Count < 0 Then
                    logIt("Unable to duplicate labels, Country list is empty")
                    Exit Function

                ElseIf Len(countryName) <= 0 Then
                    addError(InfoLabel & "- unable to duplicate labels, Country name is empty|" & newCountryName)
                    Exit Function

                ElseIf Len(newCountryName) <= 0 Then
                    addError(InfoLabel & "- unable to duplicate labels, new Country name is empty|" & countryName)
                    Exit Function

                ElseIf Not _LabelsByCountry.ContainsKey(countryName) Then
                    addError(InfoLabel & "- unable to duplicate labels from Country, it does not exist.|" & countryName)
                    Exit Function

                ElseIf _LabelsByCountry.ContainsKey(newCountryName) Then
                    addError(InfoLabel & "- unable to duplicate labels, new Country already exist.|" & newCountryName)
                    Exit Function

                Else

                    ' The forms are cloned into this new object before it is added, so a failed
                    ' form copy leaves the list untouched and Clone returns False.
                    _messagesByCountry = New LabelLanguage(logActivity)

                    If _messagesByCountry Is Nothing Then
                        addError(InfoLabel & "- unable to allocate new labels list: " & newCountryName & "|" & countryName)
                        Exit Function

                    End If

                    ' Copy the label list
                    If _LabelsByCountry(countryName).CloneFormLabels(_messagesByCountry) Then

                        ' Write in the label list
                        _LabelsByCountry.Add(newCountryName, _messagesByCountry)

                        ' From here the result is already True, so a later failure, even an
                        ' exception caught at the end, still returns True with the new country
                        ' left in the list. The property copies below read and write through the
                        ' new key, so they must stay after the Add above.
                        Clone = _LabelsByCountry.ContainsKey(newCountryName)
                        If Not Clone Then
                            Exit Function

                        End If

                        ' Copy properties
                        Me(newCountryName) = Me(countryName)
                        CountryNote(newCountryName) = CountryNote(countryName)
                        CountryCreated(newCountryName) = CountryCreated(countryName)
                        ' The creation date is copied first and then overwritten with now, unless
                        ' updateCreatedDate is False as Rename passes. The change date always
                        ' becomes now.
                        If updateCreatedDate Then  CountryCreated(newCountryName) = Now
                        CountryChanged(newCountryName) = Now

                        ' Copy all other messages 
                        If Not _LabelsByCountry(countryName).CloneClassLabels(_LabelsByCountry(newCountryName)) Then
                            addError(InfoLabel & "- unable to clone Class messages: " & newCountryName & "|" & countryName)

                        End If

                        ' Copy all other messages 
                        If Not _LabelsByCountry(countryName).CloneMessages(_LabelsByCountry(newCountryName).labelList) Then
                            addError(InfoLabel & "- unable to clone internal messages: " & newCountryName & "|" & countryName)

                        End If

                    Else
                        addError(InfoLabel & "- unable to clone internal labels: " & newCountryName & "|" & countryName)
                        Exit Function

                    End If

                End If

            Catch ex As Exception
                addError(InfoLabel & "- duplicate country operation failed: " & countryName & ":" & newCountryName & "|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Change country language from a source database
        ''' </summary>
        ''' <param name="sourceDB">The source of the messages' database</param>
        ''' <param name="countryName">The country name to replace</param>
        ''' <returns>Return True if success</returns>
        Public Function Merge(ByRef sourceDB As Language, _
                              ByVal countryName As String, _
                              Optional ByVal keepLastDate As Boolean = True, _
                              Optional ByVal deleteBefore As Boolean = False, _
                              Optional ByVal replaceIt As Boolean = False, _
                              Optional ByVal replaceTitleDescription As Boolean = True) As Integer
            ' The result is the count returned by CountryCopy, not a Boolean. 0 means either
            ' nothing was merged or the merge failed, and both cases are reported through
            ' addError. The country only has to exist in sourceDB, not here.
            Merge = 0 ' Pre set result to false to detect issue

            Try
                If _LabelsByCountry Is Nothing Then
                    addError(InfoLabel & "- unable to copie labels, language DB is empty.|Merge")
                    Exit Function

                ElseIf Len(countryName) <= 0 Then
                    addError(InfoLabel & "- unable to copie labels, Country name is empty.|" & countryName)
                    Exit Function

                ElseIf Not sourceDB.CheckCountry(countryName) Then
                    addError(InfoLabel & "- unable to merge labels from Country, it does not exist.|" & countryName)
                    Exit Function

                Else
                    Dim countOfMessage As Integer
                    Dim replacement As Boolean = replaceIt

                    ' Keep last date mean that after a label change, when creating a new one we will use the last of all.
                    If keepLastDate Then
                        ' keepLastDate overrides the caller. When it is True, which is the
                        ' default, deleteBefore and replaceIt are ignored, and only
                        ' replaceTitleDescription still passes through. replacement is a local
                        ' copy, so replaceIt itself is never changed.
                        deleteBefore = False
                        replacement = False
                    End If

                    ' Step 1 - Remove or add company to existing database
                    countOfMessage = CountryCopy(countryName, _
                                            sourceDB.GetCountry(countryName), _
                                            keepLastDate, _
                                            deleteBefore, _
                                            replacement, _
                                            replaceTitleDescription)

                    If countOfMessage > 0 Then
                        ' A positive count with the country still missing here is only logged.
                        ' Merge still returns the count and leaves Changed as it was.
                        If Not CheckCountry(countryName) Then
                            logIt("Error on country merging, country is not available: " & countryName)
                        Else
                            Me.Changed = Now

                        End If

                    Else
                        addError(InfoLabel & "- unable to merge country.|" & countryName)

                    End If

                    Merge = countOfMessage

                End If

            Catch ex As Exception
                addError(InfoLabel & "- merging country operation failed: " & countryName & "|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Rename a country 
        ''' </summary>
        ''' <param name="countryName">Name of the country to change</param>
        ''' <param name="newCountryName">The new name of the country</param>
        ''' <returns>Return True if success</returns>
        ''' <remarks></remarks>
        Public Function Rename(ByVal countryName As String, ByVal newCountryName As String) As Boolean
            Rename = False

            ' Clone is called with False so the renamed country keeps its creation date; only its
            ' change date moves to now. Clone returns True even when the class or message copies
            ' failed, and the old entry is removed right after, so anything not copied is lost for
            ' good. If the removal fails, both names stay in the list and Rename returns False.
            Try
                ' Duplicate messages
                If Clone(countryName, newCountryName, False) Then
                    ' Remove old code
                    If Not _LabelsByCountry.Remove(countryName) Then
                        addError(InfoLabel & "- unable to remove previous language|" & countryName & ":" & newCountryName)

                    Else
                        Rename = True ' Now language code has benn changed
                        Exit Function

                    End If

                End If

            Catch ex As Exception
                addError(InfoLabel & "- rename country operation failes: " & countryName & ":" & newCountryName & "|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Initialise window field and list before its display
        ''' </summary>
        ''' <param name="theLanguageWindow"></param>
        ''' <param name="theCountry">Country to display</param>
        ''' <param name="allowAddMsg">Allow the user to add message on grid control</param>
        ''' <param name="allowRemoveMsg">Allow the user to remove message on grid control</param>
        ''' <param name="defaultForm">Form name to display on form treeview</param>
        ''' <returns>Return True if success</returns>
        Private Function SetBeforeDisplay(ByRef theLanguageWindow As LanguageDialog, _
                                          ByVal theCountry As String, _
                                          Optional ByVal allowAddMsg As Boolean = False, _
                                          Optional ByVal allowRemoveMsg As Boolean = False, _
                                          Optional ByVal displayMsgApplication As Boolean = True, _
                                          Optional ByVal displayMsgForm As Boolean = False, _
                                          Optional ByVal displayMsgFormMsg As Boolean = True, _
                                          Optional ByVal displayMsgFormLabelTip As Boolean = True, _
                                          Optional ByVal displayMsgClass As Boolean = False, _
                                          Optional ByVal defaultForm As String = "") As Boolean
            ' The window and class lists are read as they stand and are not filled here, so their
            ' counts reflect what they already hold.
            SetBeforeDisplay = False

            Try
                ' An unknown country throws KeyNotFoundException on the next line and the Catch
                ' returns False. A country with no label list returns False with no message at
                ' all.
                If theLanguageWindow Is Nothing Or Len(theCountry) <= 0 Then Exit Function

                ' Check if language exist
                If _LabelsByCountry(theCountry).labelList IsNot Nothing Then
                    ' Set general information
                    theLanguageWindow.LinkLanguageFile.Text = dataFile
                    theLanguageWindow.LabelDateCreate.Text = Created.ToLongDateString
                    theLanguageWindow.LabelDateChange.Text = Changed.ToLongDateString
                    theLanguageWindow.TextVersionMajor.Text = Major.ToString()
                    theLanguageWindow.TextVersionMinor.Text = Minor.ToString()

                    ' All stat
                    theLanguageWindow.StatNbTotalLabel.Visible = displayMsgApplication And displayMsgForm And displayMsgClass
                    ' Like the line above, the total shows only when the application, form and
                    ' class sections are all shown.
                    theLanguageWindow.LabelNbTotal.Visible = displayMsgApplication And displayMsgForm And displayMsgClass

                    ' Prepare application 
                    theLanguageWindow.StatNbApplicationLabel.Visible = displayMsgApplication
                    theLanguageWindow.LabelNbApplication.Visible = displayMsgApplication

                    ' Prepare message label and tool tip
                    theLanguageWindow.StatNbMessageLabel.Visible = displayMsgForm
                    theLanguageWindow.LabelNbMessage.Visible = displayMsgForm
                    theLanguageWindow.StatNbControlLabel.Visible = displayMsgForm
                    theLanguageWindow.LabelNbControl.Visible = displayMsgForm
                    theLanguageWindow.StatNbTipLabel.Visible = displayMsgForm
                    theLanguageWindow.LabelNbTip.Visible = displayMsgForm
                    theLanguageWindow.StatNbClassLabel.Visible = displayMsgClass
                    theLanguageWindow.LabelNbClass.Visible = displayMsgClass

                    ' Prepare add message
                    theLanguageWindow.DataGridApplication.AllowUserToAddRows = allowAddMsg
                    theLanguageWindow.DataGridApplication.AllowUserToDeleteRows = allowRemoveMsg

                    ' Set display tab
                    If Not displayMsgApplication Then theLanguageWindow.TabDatabase.TabPages.RemoveByKey("TabPageApplication")

                    ' Prepare message label and tool tip
                    If Not displayMsgForm Then
                        ' Removed tab pages do not come back, so a dialog prepared with a section
                        ' off cannot show it later. RemoveByKey does nothing for a key that is not
                        ' present.
                        theLanguageWindow.TabDatabase.TabPages.RemoveByKey("TabPageWindow")

                    Else
                        ' Remove message page if asked
                        If Not displayMsgFormMsg Then
                            ' displayMsgFormMsg and displayMsgFormLabelTip only matter when
                            ' displayMsgForm is True, because otherwise the Window tab is already
                            ' gone.
                            theLanguageWindow.TabPageScreen.TabPages.RemoveByKey("TabPageMessage")

                            ' Prepare add message
                        Else
                            theLanguageWindow.DataGridMessage.AllowUserToAddRows = allowAddMsg
                            theLanguageWindow.DataGridMessage.AllowUserToDeleteRows = allowRemoveMsg

                        End If

                        ' remove label tip page if asked
                        If Not displayMsgFormLabelTip Then
                            theLanguageWindow.TabPageScreen.TabPages.RemoveByKey("TabPageControl")

                            ' Prepare add message
                        Else
                            theLanguageWindow.DataGridControl.AllowUserToAddRows = allowAddMsg
                            theLanguageWindow.DataGridControl.AllowUserToDeleteRows = allowRemoveMsg

                        End If

                    End If

                    ' Enable bouton
                    theLanguageWindow.DisableMainButton(False)

                    ' Fill language list
                    VbGUImgnt.SetComboFromColl(theLanguageWindow.CountryList, GetCountries(), theCountry)

                    ' Fill form list
                    If theLanguageWindow.WindowList.Items.Count > 0 Then
                        ' A defaultForm not found in the list leaves the selection as it is, while
                        ' an empty one selects the first form. Nothing is selected when the list
                        ' is empty.
                        If Len(defaultForm) > 0 Then
                            If theLanguageWindow.WindowList.Items.Contains(defaultForm) Then
                                theLanguageWindow.WindowList.SelectedIndex = theLanguageWindow.WindowList.Items.IndexOf(defaultForm)
                            End If
                        Else
                            theLanguageWindow.WindowList.SelectedIndex = 0
                        End If

                    End If
                    ' add count of form in list
                    theLanguageWindow.WindowNameLabelCount.Text = theLanguageWindow.WindowList.Items.Count.ToString

                    ' Prepare class management 
                    If Not displayMsgClass Then
                        theLanguageWindow.TabDatabase.TabPages.RemoveByKey("TabPageClass")

                        ' Prepare add message
                    Else
                        theLanguageWindow.DataGridClass.AllowUserToAddRows = allowAddMsg
                        theLanguageWindow.DataGridClass.AllowUserToDeleteRows = allowRemoveMsg

                    End If

                    ' add count of class in list
                    theLanguageWindow.ClassNameLabelCount.Text = theLanguageWindow.ClassList.Items.Count.ToString

                    SetBeforeDisplay = True

                End If

            Catch ex As Exception
                addError(InfoLabel & "- setting Form before display Labels & Messages operation failed.|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Save data control after display
        ''' </summary>
        ''' <param name="theLanguageWindow"></param>
        ''' <returns>Return True if success</returns>
        Private Function SaveAferDisplay(ByRef theLanguageWindow As LanguageDialog, _
                                         Optional ByVal displayMsgApplication As Boolean = True, _
                                         Optional ByVal displayMsgForm As Boolean = False, _
                                         Optional ByVal displayMsgClass As Boolean = False) As Boolean
            SaveAferDisplay = False

            Try
                ' The key is whatever the country combo shows at save time, which may not be the
                ' country the dialog was opened with. A text that is not a key throws on the first
                ' lookup, and the Catch returns False before anything is stored.
                If Len(theLanguageWindow.CountryList.Text) > 0 Then
                    ' Get the code and record its tip
                    Dim currentCode As String = theLanguageWindow.CountryList.Text

                    ' se country title and description
                    _LabelsByCountry(currentCode)(True) = theLanguageWindow.CountryTitle.Text
                    ' The title, set just above, and this description are written on every save,
                    ' with no change check.
                    _LabelsByCountry(currentCode).Information(True) = theLanguageWindow.CountryNote.Text

                    ' Store controls
                    If displayMsgApplication Then
                        MyBusy(GetClassMessage(InfoLabel, 5))
                        ' Store the labels
                        If theLanguageWindow.dataGridApplicationChanged Then ' Store only if modify
                            ' Each grid is stored only if its display flag is on and the dialog
                            ' marked it as changed. A failed store is only logged: the save still
                            ' sets the versions, writes the file and returns True.
                            If Not StoreLabelsApplication(theLanguageWindow, currentCode, False) Then
                                logIt("Unable to record Application data: " & currentCode)

                            End If

                        End If

                    End If

                    ' Store controls
                    If displayMsgForm Then
                        MyBusy(GetClassMessage(InfoLabel, 6))
                        ' Store the labels
                        If theLanguageWindow.dataGridWindowChanged Then ' Store only if modify
                            If Not StoreLabelsForm(theLanguageWindow, currentCode, theLanguageWindow.WindowList.Text, False) Then
                                logIt("Unable to record Form data: " & currentCode & "\" & theLanguageWindow.WindowList.Text)

                            End If

                        End If

                    End If

                    ' Store classes
                    If displayMsgClass Then
                        MyBusy(GetClassMessage(InfoLabel, 7))
                        ' Store the label
                        If theLanguageWindow.dataGridClassChanged Then ' Store only if modify
                            If Not StoreLabelsClass(theLanguageWindow, currentCode, theLanguageWindow.ClassList.Text, False) Then
                                logIt("Unable to record Class data: " & currentCode & "\" & theLanguageWindow.ClassList.Text)

                            End If

                        End If

                    End If

                    ' Change change date
                    Me.Changed = Now

                    ' Update version
                    If IsNumeric(theLanguageWindow.TextVersionMajor.Text) Then _
                        Me.Major = CInt(theLanguageWindow.TextVersionMajor.Text)
                    ' Non-numeric text leaves the version as it was. IsNumeric accepts decimals
                    ' and CInt rounds half to even, so 2.5 stores 2 and 3.5 stores 4. A value
                    ' beyond Integer range throws, and the Catch returns False without writing the
                    ' file, while Changed and any Major already set stay changed in memory.
                    If IsNumeric(theLanguageWindow.TextVersionMinor.Text) Then _
                        Me.Minor = CInt(theLanguageWindow.TextVersionMinor.Text)

                    ' Update file and save it
                    MyBusy(GetClassMessage(InfoLabel, 2))
                    ' Changed was set even when no grid was stored, so every save moves the change
                    ' date and rewrites the file.
                    WriteToFile(, True)

                    SaveAferDisplay = True
                    Exit Function

                Else
                    logIt("Unable to record data in empty country.")
                    Exit Function

                End If

            Catch ex As Exception
                addError(InfoLabel & "- saving Form after display Labels & Messages operation failed.|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Display the window to edit messages
        ''' </summary>
        ''' <param name="countryName"> Name of the country to edit</param>
        ''' <param name="allowAddMsg">Allow the user to add message on grid control</param>
        ''' <param name="allowRemoveMsg">Allow the user to remove message on grid control</param>
        ''' <param name="CheckReadOnlyRow">Allow the user to get back founded element as read only (not modly able)</param>
        ''' <returns>Return the  result of the display window</returns>
        Public Overloads Function Display(Optional ByVal countryName As String = Nothing, _
                                          Optional ByVal allowAddMsg As Boolean = True, _
                                          Optional ByVal allowRemoveMsg As Boolean = True, _
                                          Optional ByVal defaultForm As String = "LanguageDialog", _
                                          Optional ByVal CheckReadOnlyRow As Boolean = True) As DialogResult
            ' The result stays No only if DisplayLabel throws; otherwise its result is returned.
            ' Each Boolean switch between allowRemoveMsg and defaultForm is passed as True.
            Display = DialogResult.No

            Try
                Display = DisplayLabel(countryName, allowAddMsg, allowRemoveMsg, True, True, True, True, True, True, defaultForm, CheckReadOnlyRow)

            Catch ex As Exception
                addError(InfoLabel & "- display messages database operation failed.|" & ex.Message)

            End Try

        End Function

        ''' <summary>
        ''' Display a window to edit messages
        ''' </summary>
        ''' <param name="theMDI">The link between external library and this librairy (passed by reference)</param>
        ''' <param name="countryName"> Name of the country to edit</param>
        ''' <param name="allowAddMsg">Allow the user to add message on grid control</param>
        ''' <param name="allowRemoveMsg">Allow the user to remove message on grid control</param>
        ''' <param name="CheckReadOnlyRow">Allow the user to get back founded element as read only (not modly able)</param>
        ''' <returns>Return the  result of the display window</returns>
        Public Overloads Function Display(ByRef theMDI As Form, _
                                          Optional ByVal countryName As String = Nothing, _
                                          Optional ByVal allowAddMsg As Boolean = True, _
                                          Optional ByVal allowRemoveMsg As Boolean = True, _
                                          Optional ByVal defaultForm As String = "LanguageDialog", _
                                          Optional ByVal CheckReadOnlyRow As Boolean = True) As DialogResult
            ' Same as the overload above, for a caller that supplies the parent form.
            Display = DialogResult.No

            Try
                Display = DisplayLabel(theMDI, countryName, allowAddMsg, allowRemoveMsg, True, True, True, True, True, defaultForm, CheckReadOnlyRow)

            Catch ex As Exception
                addError(InfoLabel & "- display messages database operation failed.|" & ex.Message)

            End Try

        End Function

#End Region

    End Class

End Module
