' Loads language label data from an XML document into per-country LabelLanguage entries held in
' _LabelsByCountry, and moves texts between Windows Forms and those entries. InitFromXML reads the
' root attributes and then calls InitCountryFromXml once per child node of /Root/. Each call fills
' that country's title and information, its numbered messages, every form's title, messages,
' control texts and tips, and every class's value and messages. Missing created/changed dates fall
' back on a parent entry's Changed. GetInfoFromXML reads only the root attributes and counts the
' country nodes. SetObjectForm pushes stored texts onto a form, and GetObjectForm reads a form's
' current texts back into the store.
Imports System.ComponentModel
Imports LogEventManagement
Imports XmlDataMgnt

Partial Public Module LanguageMgnt

    ''' <summary>
    ''' To deal with languages and database labels ;)
    ''' </summary>
    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

#Region "Constructor"
        ''' <summary>
        ''' XML source read by InitFromXML and GetInfoFromXML; both log an error and return False
        ''' when it is Nothing.
        ''' </summary>
        Private _XmlData As XmlMgnt

#End Region

#Region "Properties"
        ''' <summary>
        ''' open a task bar to avoid locking OS, if run from Task
        ''' </summary>
        Private theBusyDialog As BusyDialog
#End Region

        ''' <summary>
        ''' init country data from Xml
        ''' </summary>
        ''' <param name="newCountry">
        ''' Add country name
        ''' </param>
        ''' <param name="defaultDate">
        ''' Default date
        ''' </param>
        ''' <param name="setBusyDialog">
        ''' put or not a BusyDialog default is false
        ''' </param>
        Public Function InitCountryFromXml(ByVal countryName As String,
                                 ByVal theXml As XmlMgnt,
                                 Optional ByVal newCountry As String = Nothing,
                                 Optional ByVal defaultDate As String = Nothing,
                                 Optional setBusyDialog As Boolean = False) As Boolean
            ' Stays False unless the whole Try body runs to its end. An empty country name, a
            ' Nothing Xml object, a missing country path or any exception returns False.
            Dim result As Boolean = False
            ' The same dictionary is handed in turn to the country message list, the GUI form
            ' attribute list and the CLASS attribute list calls.
            Dim dConfList As Dictionary(Of String, String) = Nothing
            Dim dControlList As Dictionary(Of String, String) = Nothing
            Dim autoLoad As Boolean
            Dim autoSave As Boolean
            ' The flags are captured before the Try so that Finally can restore them. When theXml
            ' is Nothing both stay False and nothing is restored.
            If theXml IsNot Nothing Then
                autoLoad = theXml.AutoFileLoading
                autoSave = theXml.AutoFileSaving
            End If

            Try
                Dim labelIdx As Integer = 0, entry As String = Nothing
                Dim countryKey As String = Nothing, createdStr As String = Nothing

                ' Len returns 0 for Nothing as well as for an empty string, so both stop here.
                If Len(countryName) <= 0 Then
                    addError($"{InfoLabel}- unable to read data from empty country.|Init Country from Xml.", False, False)
                    Exit Try
                End If

                If theXml Is Nothing Then
                    addError($"{InfoLabel}- unable to read country data from empty Xml object.|{countryName}", False, False)
                    Exit Try
                End If
                ' Automatic loading and saving are switched off for the many reads below. Finally
                ' puts back the captured values whichever way the Try is left.
                theXml.AutoFileLoading = False
                theXml.AutoFileSaving = False

                ' A result of zero or less is treated as the country node being absent.
                If theXml.isPathExist($"/Root/{countryName}", False, Nothing) <= 0 Then
                    addError($"{InfoLabel}- unable to read empty country, Xml path does not exist.|/Root/{countryName}", False, False)
                    Exit Try
                End If

                ' The data is read under /Root/countryName but stored under newCountry when one is
                ' given. For example, countryName "FR" with newCountry "FR2" reads /Root/FR and
                ' fills _LabelsByCountry("FR2"). Otherwise it is stored under countryName itself.
                countryKey = IIf(Len(newCountry) > 0, newCountry, countryName)
                ' A valid defaultDate overwrites both Created and Changed of this object. Changed
                ' is then passed as text to a newly created LabelLanguage.
                If IsDate(defaultDate) Then
                    Created = CDate(defaultDate)
                    Changed = CDate(defaultDate)
                End If

                ' An existing country entry is reused rather than replaced, so a second load
                ' merges into it. Entries with the same key are overwritten and all others are
                ' kept.
                If Not _LabelsByCountry.ContainsKey(countryKey) Then
                    _LabelsByCountry.Add(countryKey, New LabelLanguage(logActivity, Changed.ToString()))
                End If

                logIt($"Read Xml data from this country: {countryKey} [{countryName}]", False, False)

                ' The Boolean-argument default property receives the country node's element value.
                ' Forms read this kind of title with the True argument in SetObjectForm.
                _LabelsByCountry(countryKey)(False) = theXml.GetElementValue($"/Root/{countryName}")
                _LabelsByCountry(countryKey).Information(False) = theXml.GetElementValue($"/Root/{countryName}{XmlInformation}")
                ' createdStr is reused for every date attribute below. At country level a missing
                ' or invalid date leaves the current value untouched, whereas form and class
                ' entries fall back to the country's Changed.
                createdStr = theXml.GetAttribute($"/Root/{countryName}", "created")
                If IsDate(createdStr) Then
                    _LabelsByCountry(countryKey).Created = CDate(createdStr)
                End If
                createdStr = theXml.GetAttribute($"/Root/{countryName}", "changed")
                If IsDate(createdStr) Then
                    _LabelsByCountry(countryKey).Changed = CDate(createdStr)
                End If

                'this is the main function
                '1 create and collect the Control , but control (set control property) will be done by GUI form

                'Load List
                dConfList = New Dictionary(Of String, String)
                ' Country messages are keyed "LabelN", and removing "Label" leaves the integer
                ' index, e.g. "Label12" gives 12. A key whose remainder is not numeric makes CInt
                ' throw, which aborts the whole country load into the Catch and returns False.
                If theXml.GetValueList($"/Root/{countryName}{XmlMessage}", dConfList, Nothing) Then

                    For Each entry In dConfList.Keys

                        labelIdx = CInt(entry.Replace("Label", vbNullString))

                        ' Add-or-overwrite keeps exactly one text per index, so loading the same
                        ' country again replaces texts instead of throwing on a duplicate key.
                        If Not _LabelsByCountry(countryKey).labelList.ContainsKey(labelIdx) Then
                            _LabelsByCountry(countryKey).labelList.Add(labelIdx, dConfList(entry).ToString)
                        Else
                            _LabelsByCountry(countryKey).labelList(labelIdx) = dConfList(entry).ToString
                        End If

                    Next

                    ' LabelsChanged is keyed by country. It takes the message node's "changed"
                    ' date, or otherwise the country's Changed.
                    createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlMessage}", "changed")
                    If IsDate(createdStr) Then
                        LabelsChanged(countryKey) = CDate(createdStr)
                    Else
                        LabelsChanged(countryKey) = _LabelsByCountry(countryKey).Changed
                    End If

                End If

                'Form to find Object 
                If theXml.GetAttributeList($"/Root/{countryName}{XmlGUI}", dConfList, "Title") Then

                    Dim subEntry As String

                    dControlList = New Dictionary(Of String, String)
                    ' Each key from the GUI attribute list is a form name. It is also used as a
                    ' path segment under XmlGUI for that form's dates, messages, controls and
                    ' tips.
                    For Each entry In dConfList.Keys

                        Try
                            ' A "country>form" progress text goes through Invoke to the dialog's
                            ' delegate, but only when a dialog exists and setBusyDialog is True. A
                            ' failure is logged and loading carries on with the same form.
                            If theBusyDialog IsNot Nothing And setBusyDialog Then theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {$"{countryName}>{entry}"})
                        Catch ex4 As Exception
                            addError($"Invoking background language DB Form loading operation failed: {entry}|{ex4.Message}", False, False)
                        End Try

                        ' A new form entry starts with the country's Changed as its date text.
                        If Not _LabelsByCountry(countryKey).formList.ContainsKey(entry) Then
                            _LabelsByCountry(countryKey).formList.Add(entry, New LabelControl(logActivity, _LabelsByCountry(countryKey).Changed.ToString()))
                        End If

                        ' An empty Title value does not overwrite a title already held for this
                        ' form.
                        If Len(dConfList(entry).ToString) > 0 Then
                            _LabelsByCountry(countryKey).formList(entry)(False) = dConfList(entry).ToString
                        End If

                        ' The form's created and changed dates each fall back to the country's
                        ' Changed when the attribute is missing or not a date.
                        createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlGUI}{entry}", "created")
                        If IsDate(createdStr) Then
                            _LabelsByCountry(countryKey).formList(entry).Created = CDate(createdStr)
                        Else
                            _LabelsByCountry(countryKey).formList(entry).Created = _LabelsByCountry(countryKey).Changed
                        End If
                        createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlGUI}{entry}", "changed")
                        If IsDate(createdStr) Then
                            _LabelsByCountry(countryKey).formList(entry).Changed = CDate(createdStr)
                        Else
                            _LabelsByCountry(countryKey).formList(entry).Changed = _LabelsByCountry(countryKey).Changed
                        End If

                        'Message per Form
                        If theXml.GetValueList($"/Root/{countryName}{XmlGUI}{entry}{XmlMessage}", dControlList, Nothing) Then

                            For Each subEntry In dControlList.Keys
                                labelIdx = CInt(subEntry.Replace("Label", vbNullString))
                                If Not _LabelsByCountry(countryKey).formList(entry).theMessageList.ContainsKey(labelIdx) Then
                                    _LabelsByCountry(countryKey).formList(entry).theMessageList.Add(labelIdx, dControlList(subEntry).ToString)
                                Else
                                    _LabelsByCountry(countryKey).formList(entry).theMessageList(labelIdx) = dControlList(subEntry).ToString
                                End If
                            Next
                            createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlGUI}{entry}{XmlMessage}", "changed")
                            If IsDate(createdStr) Then
                                _LabelsByCountry(countryKey).formList(entry).theMessageListChanged = CDate(createdStr)
                            Else
                                _LabelsByCountry(countryKey).formList(entry).theMessageListChanged = _LabelsByCountry(countryKey).formList(entry).Changed
                            End If
                        End If
                        'Control List
                        If theXml.GetValueList($"/Root/{countryName}{XmlGUI}{entry}{XmlControl}", dControlList, Nothing) Then

                            For Each subEntry In dControlList.Keys
                                If Not _LabelsByCountry(countryKey).formList(entry).theControlList.ContainsKey(subEntry) Then
                                    _LabelsByCountry(countryKey).formList(entry).theControlList.Add(subEntry, dControlList(subEntry).ToString)
                                Else
                                    _LabelsByCountry(countryKey).formList(entry).theControlList(subEntry) = dControlList(subEntry).ToString
                                End If
                            Next
                            createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlGUI}{entry}{XmlControl}", "changed")
                            If IsDate(createdStr) Then
                                _LabelsByCountry(countryKey).formList(entry).theControlListChanged = CDate(createdStr)
                            Else
                                _LabelsByCountry(countryKey).formList(entry).theControlListChanged = _LabelsByCountry(countryKey).formList(entry).Changed
                            End If
                        End If
                        'Tip per Control
                        If theXml.GetValueList($"/Root/{countryName}{XmlGUI}{entry}{XmlTip}", dControlList, Nothing) Then

                            For Each subEntry In dControlList.Keys
                                If Not _LabelsByCountry(countryKey).formList(entry).theTipList.ContainsKey(subEntry) Then
                                    _LabelsByCountry(countryKey).formList(entry).theTipList.Add(subEntry, dControlList(subEntry).ToString)
                                Else
                                    _LabelsByCountry(countryKey).formList(entry).theTipList(subEntry) = dControlList(subEntry).ToString
                                End If
                            Next
                            createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlGUI}{entry}{XmlTip}", "changed")
                            If IsDate(createdStr) Then
                                _LabelsByCountry(countryKey).formList(entry).theTipListChanged = CDate(createdStr)
                            Else
                                _LabelsByCountry(countryKey).formList(entry).theTipListChanged = _LabelsByCountry(countryKey).formList(entry).Changed
                            End If

                        End If
                    Next


                End If

                'Read Class/Property
                If theXml.GetAttributeList($"/Root/{countryName}{XmlCLASS}", dConfList, "value") Then

                    Dim subEntry As String

                    ' The class list is created on demand, so a country loaded with no classes
                    ' before still receives them here.
                    If _LabelsByCountry(countryKey).classList Is Nothing Then
                        _LabelsByCountry(countryKey).classList = New SortedDictionary(Of String, LabelClass)
                    End If
                    If _LabelsByCountry(countryKey).classList Is Nothing Then
                        logIt($"Unable to allocate Class List for this country: {countryName}", False, False)
                    Else

                        dControlList = New Dictionary(Of String, String)
                        For Each classEntry As String In dConfList.Keys

                            Try
                                ' Progress reporting works as for forms, showing "country>class",
                                ' and an Invoke failure only logs.
                                If theBusyDialog IsNot Nothing And setBusyDialog Then theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {$"{countryName}>{classEntry}"})
                            Catch ex4 As Exception
                                addError($"Invoking background language DB Class loading operation failed: {classEntry}|{ex4.Message}", False, False)
                            End Try
                            ' A new class entry starts with the country's Changed as its date
                            ' text; an existing one is updated in place.
                            If Not _LabelsByCountry(countryKey).classList.ContainsKey(classEntry) Then
                                _LabelsByCountry(countryKey).classList.Add(classEntry, New LabelClass(logActivity, _LabelsByCountry(countryKey).Changed.ToString()))
                                If Not _LabelsByCountry(countryKey).classList.ContainsKey(classEntry) Then
                                    logIt($"Unable to allocate Class List value: {classEntry}", False, False)
                                    Continue For
                                End If
                            End If

                            ' The class value is stored through the same Boolean-argument default
                            ' property used for the country and form titles.
                            _LabelsByCountry(countryKey).classList(classEntry)(False) = dConfList(classEntry).ToString
                            ' The class's created and changed dates fall back to the country's
                            ' Changed when missing or invalid.
                            createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlCLASS}{classEntry}", "created")
                            If IsDate(createdStr) Then
                                _LabelsByCountry(countryKey).classList(classEntry).Created = CDate(createdStr)
                            Else
                                _LabelsByCountry(countryKey).classList(classEntry).Created = _LabelsByCountry(countryKey).Changed

                            End If
                            createdStr = theXml.GetAttribute($"/Root/{countryName}{XmlCLASS}{classEntry}", "changed")
                            If IsDate(createdStr) Then
                                _LabelsByCountry(countryKey).classList(classEntry).Changed = CDate(createdStr)
                            Else
                                _LabelsByCountry(countryKey).classList(classEntry).Changed = _LabelsByCountry(countryKey).Changed
                            End If

                            'Message for Class
                            If theXml.GetValueList($"/Root/{countryName}{XmlCLASS}{classEntry}{XmlMessage}", dControlList, Nothing) Then

                                For Each subEntry In dControlList.Keys
                                    labelIdx = CInt(subEntry.Replace("Label", vbNullString))
                                    If Not _LabelsByCountry(countryKey).classList(classEntry).theMessageList.ContainsKey(labelIdx) Then
                                        _LabelsByCountry(countryKey).classList(classEntry).theMessageList.Add(labelIdx, dControlList(subEntry).ToString)
                                    Else
                                        _LabelsByCountry(countryKey).classList(classEntry).theMessageList(labelIdx) = dControlList(subEntry).ToString
                                    End If
                                Next
                                createdStr = theXml.GetAttribute($"/Root/{countryName}/GUI//CLASS/{classEntry}{XmlMessage}", "changed")
                                If IsDate(createdStr) Then
                                    _LabelsByCountry(countryKey).classList(classEntry).theMessageListChanged = CDate(createdStr)
                                Else
                                    _LabelsByCountry(countryKey).classList(classEntry).theMessageListChanged = _LabelsByCountry(countryKey).Changed
                                End If
                            End If

                        Next

                        'Create and push value after GUI form is loaded
                    End If
                End If

                logIt($"End of labels and messages reading.", False, False)
                ' Reached only after all three sections have run. A section whose list call
                ' returns False is simply skipped, and the result is still True.
                result = True

            Catch ex As Exception
                addError($"{InfoLabel}- initializing country data from xml data operation failed: {countryName}|{ex.Message}", False, False)
            Finally
                ' The flags are restored only when theXml exists. That is also the only case in
                ' which they were changed.
                If theXml IsNot Nothing Then
                    theXml.AutoFileLoading = autoLoad
                    theXml.AutoFileSaving = autoSave
                End If

                dConfList = Nothing
                dControlList = Nothing
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Init labels and messages from Xml file
        ''' </summary>
        Public Function InitFromXML(Optional setBusyDialog As Boolean = False) As Boolean
            ' Returns True once the root attributes are read and every country node has been
            ' passed to InitCountryFromXml. The per-country results are not checked, so a failing
            ' country only logs its own error.
            Dim result As Boolean = False
            Dim dConfList As Dictionary(Of String, String) = Nothing
            Dim value As String = Nothing
            Dim autoLoad As Boolean
            Dim autoSave As Boolean
            ' The flags are captured before the Try so that Finally can restore them even after an
            ' exception.
            If _XmlData IsNot Nothing Then
                autoLoad = _XmlData.AutoFileLoading
                autoSave = _XmlData.AutoFileSaving
            End If

            Try
                If _LabelsByCountry Is Nothing Then
                    addError(InfoLabel & "- unable to read labels, list is empty|Init from Xml", False, False)
                    Exit Try
                End If
                If _LabelsByCountry.Count < 0 Then
                    logIt("Unable to read labels, there is no country", False, False)
                    Exit Try
                End If
                If _XmlData Is Nothing Then
                    addError(InfoLabel & "- unable to read labels, Xml is empty|Init from Xml", False, False)
                    Exit Try
                End If

                ' Auto loading and saving are off while the root and every country are read.
                _XmlData.AutoFileLoading = False
                _XmlData.AutoFileSaving = False

                'Init
                value = _XmlData.GetAttribute("/Root/", "created")
                ' Created, Changed, Major and Minor change only when the attribute parses;
                ' otherwise the previous values stay.
                If IsDate(value) Then Created = CDate(value)

                value = _XmlData.GetAttribute("/Root/", "changed")
                If IsDate(value) Then Changed = CDate(value)

                value = _XmlData.GetAttribute("/Root/", "major")
                If IsNumeric(value) Then Major = CInt(value)

                value = _XmlData.GetAttribute("/Root/", "minor")
                If IsNumeric(value) Then Minor = CInt(value)

                dConfList = New Dictionary(Of String, String)

                ' The root value list yields one key per country node. A False return only logs,
                ' and the method still returns True.
                If Not _XmlData.GetValueList("/Root/", dConfList, Nothing) Then

                    logIt("There is no data language in Xml file: " & _XmlData.theXmlFile, False, False)

                Else

                    For Each hostVar As String In dConfList.Keys

                        ' Each country is stored under its own name, because newCountry is
                        ' omitted. The root Changed, sent as text, is passed as defaultDate, so
                        ' each call sets both Created and Changed of this object to that date.
                        InitCountryFromXml(hostVar, _XmlData, , Changed.ToString(), setBusyDialog)

                    Next

                End If

                _XmlData.AutoFileLoading = autoLoad
                _XmlData.AutoFileSaving = autoSave


                ' After a full load the count is reset to 0, whereas GetInfoFromXML sets it to the
                ' number of country nodes.
                _CountryCount = 0
                result = True

            Catch ex As Exception
                addError(InfoLabel & "- reading from Xml file operation failed.|" & ex.Message, False, False)
            Finally
                If _XmlData IsNot Nothing Then
                    _XmlData.AutoFileLoading = autoLoad
                    _XmlData.AutoFileSaving = autoSave
                End If
                dConfList = Nothing
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Get the major and minor version
        ''' </summary>
        Public Function GetInfoFromXML() As Boolean
            ' Reads the same root attributes as InitFromXML and counts the country nodes without
            ' loading any labels.
            Dim result As Boolean = False
            Dim dConfList As Dictionary(Of String, String) = Nothing
            Dim value As String = Nothing

            Try
                If _LabelsByCountry Is Nothing Then
                    addError(InfoLabel & "- unable to read labels, list is empty|Init from Xml", False, False)
                    Exit Try
                End If
                If _LabelsByCountry.Count < 0 Then
                    logIt("Unable to read labels, there is no country", False, False)
                    Exit Try
                End If
                If _XmlData Is Nothing Then
                    addError(InfoLabel & "- unable to read labels, Xml is empty|Init from Xml", False, False)
                    Exit Try
                End If

                ' The flags are captured only after the null checks and restored only on the
                ' normal path. An exception after they are switched off leaves both False.
                Dim autoLoad As Boolean = _XmlData.AutoFileLoading
                Dim autoSave As Boolean = _XmlData.AutoFileSaving
                _XmlData.AutoFileLoading = False
                _XmlData.AutoFileSaving = False

                'Init
                value = _XmlData.GetAttribute("/Root/", "created")
                ' Each root attribute is applied only when it parses as a date or a number.
                If IsDate(value) Then Created = CDate(value)

                value = _XmlData.GetAttribute("/Root/", "changed")
                If IsDate(value) Then Changed = CDate(value)

                value = _XmlData.GetAttribute("/Root/", "major")
                If IsNumeric(value) Then Major = CInt(value)

                value = _XmlData.GetAttribute("/Root/", "minor")
                If IsNumeric(value) Then Minor = CInt(value)

                dConfList = New Dictionary(Of String, String)

                If Not _XmlData.GetValueList("/Root/", dConfList, Nothing) Then

                    logIt("There is no data language in Xml file: " & _XmlData.theXmlFile, False, False)

                End If
                ' The count is whatever GetValueList placed in dConfList. For example, a root
                ' holding FR and EN nodes gives 2.
                _CountryCount = dConfList.Count

                _XmlData.AutoFileLoading = autoLoad
                _XmlData.AutoFileSaving = autoSave

                result = True

            Catch ex As Exception
                addError(InfoLabel & "- reading from Xml file operation failed.|" & ex.Message, False, False)
            Finally
                dConfList = Nothing
            End Try

            Return result
        End Function

        ''' <summary>
        ''' set Control/form with Database value for this country 
        ''' </summary>
        ''' <param name="theForm">
        ''' Form to Init
        ''' </param>
        ''' <param name="componentList">
        ''' Container for Tips
        ''' </param>
        ''' <param name="theCountry">
        ''' The Country, optional, is NULL take current value
        ''' </param>
        ''' <param name="dontLoadEmptyLabel">
        ''' don't load Empty Control, default is true
        ''' </param>
        ''' <param name="addIt">
        ''' add Control's value, default is false (common case)
        ''' </param>
        Public Function SetObjectForm(ByRef theForm As Form,
                                      componentList As IContainer,
                                      Optional ByVal theCountry As String = Nothing,
                                      Optional ByVal dontLoadEmptyLabel As Boolean = True,
                                      Optional ByVal addIt As Boolean = False) As Boolean
            ' True once the stored form entry is found and its title is applied. False when the
            ' form is Nothing, the country/form check fails, or an exception occurs.
            Dim result As Boolean = False

            Try

                If theForm Is Nothing Then Exit Try

                ' A Nothing or empty theCountry falls back to currentCountry. IIf evaluates both
                ' branches before choosing.
                Dim useThisCountry As String = IIf(Len(theCountry) > 0, theCountry, currentCountry)

                If theForm Is Nothing Then
                    addError($"{InfoLabel}- unable to load labels from database messages, Form is null.|{useThisCountry}", False, False)
                    Exit Try
                End If

                ' addIt is forwarded as the third argument. GetObjectForm always passes True in
                ' that position.
                If Not CheckCountryAndForm(useThisCountry, theForm.Name, addIt, False) Then
                    logIt($"Unable to set labels from database messages, unknown Form: {useThisCountry}\{theForm.Name}", False, False)
                    Exit Try
                End If

                If _LabelsByCountry(useThisCountry).formList Is Nothing Then
                    logIt($"Unable to load object, database Form list is empty: {useThisCountry}\{theForm.Name}", False, False)
                    Exit Try
                End If

                ' The form is looked up by its Name, so a form renamed at design time no longer
                ' matches its stored entry.
                If Not _LabelsByCountry(useThisCountry).formList.ContainsKey(theForm.Name) Then
                    logIt($"Unable to load object, database Form is unknow: {useThisCountry}\{theForm.Name}", False, False)
                    Exit Try
                End If

                Dim dConLabelList = _LabelsByCountry(useThisCountry).formList(theForm.Name)

                ' The form's caption is replaced by the stored title read with the True argument.
                theForm.Text = dConLabelList(True)

                ' Control texts are applied only when the stored control list exists. Tips are
                ' tried only inside that branch, so a form without a control list never gets its
                ' tips either.
                If dConLabelList.theControlList IsNot Nothing Then

                    ReadComponentControlsForm(theForm, dConLabelList, dontLoadEmptyLabel)

                    If dConLabelList.theTipList IsNot Nothing Then

                        ' componentList is passed through as the container that holds the tips.
                        ReadComponentTipsForm(theForm, componentList, dConLabelList)

                    Else
                        logIt($"Unable to load from Tip list: {useThisCountry}:{theForm.Name}", False, False)
                    End If

                Else
                    logIt($"Unable to load from Control list: {useThisCountry}:{theForm.Name}", False, False)
                End If

                dConLabelList = Nothing

                ' Still True when the control or tip list is missing, since those cases only log.
                result = True

            Catch ex As Exception
                addError($"{InfoLabel}- setting control operation failed: {theCountry}:{theForm.Text}|{ex.Message}", False, False)
            End Try

            Return result

        End Function

        ''' <summary>
        ''' Init theForm text,control and Tip
        ''' </summary>
        Public Function GetObjectForm(ByVal theForm As Form,
                                      Optional ByVal theCountry As String = Nothing,
                                      Optional ByVal forceLoading As Boolean = False,
                                      Optional ByVal dontChangeTitle As Boolean = False,
                                      Optional ByVal dontAddLV As Boolean = False) As Boolean

            ' Returns LoadTheControlForm's result once the entry is ready, and False on any
            ' earlier exit or exception.
            Dim result As Boolean = False

            Try

                If theForm Is Nothing Then
                    addError($"{InfoLabel}- unable to get object from Form, Form is null|{theCountry}", False, False)
                    Exit Try
                End If

                ' Same fallback to currentCountry as SetObjectForm when no country is given.
                Dim useThisCountry As String = IIf(Len(theCountry) > 0, theCountry, currentCountry)

                logIt($"Ask to load Control's Labels from this language: {theCountry}", False, False)

                ' True is passed as the third argument here, unlike SetObjectForm's default addIt
                ' of False.
                If Not CheckCountryAndForm(useThisCountry, theForm.Name, True, False) Then
                    addError($"{InfoLabel}- unable to get object from Form: {useThisCountry}|{theForm.Name}", False, False)
                    Exit Try
                End If

                If _LabelsByCountry(useThisCountry).formList Is Nothing Then
                    logIt($"Unable to get record, Form list is empty: {useThisCountry}:{theForm.Name}", False, False)
                    Exit Try
                End If

                If Not _LabelsByCountry(useThisCountry).formList.ContainsKey(theForm.Name) Then
                    logIt($"Unable to get record, Form is unknow: {useThisCountry}:{theForm.Name}", False, False)
                    Exit Try
                End If

                Dim dConLabelList = _LabelsByCountry(useThisCountry).formList(theForm.Name)

                ' Both lists are created before LoadTheControlForm, so a form known only by its
                ' title can still receive control texts and tips.
                If dConLabelList.theControlList Is Nothing Then
                    dConLabelList.theControlList = New SortedDictionary(Of String, String)
                End If
                If dConLabelList.theTipList Is Nothing Then
                    dConLabelList.theTipList = New SortedDictionary(Of String, String)
                End If

                If dConLabelList.theControlList Is Nothing Or dConLabelList.theTipList Is Nothing Then

                    dConLabelList.theControlList = Nothing
                    dConLabelList.theTipList = Nothing
                    dConLabelList = Nothing

                    logIt($"Unable to create new Control/Tip list: {useThisCountry}:{theForm.Name}", False, False)

                    Exit Try

                End If

                ' The form's current caption becomes the stored title unless dontChangeTitle is
                ' set.
                If dontChangeTitle = False Then dConLabelList(True) = theForm.Text

                ' forceLoading and dontAddLV are forwarded unchanged, and their effect depends on
                ' LoadTheControlForm.
                result = LoadTheControlForm(theForm, dConLabelList, forceLoading, dontAddLV)

            Catch ex As Exception
                addError($"{InfoLabel}- control getting: {theCountry}:{theForm.Text}|{ex.Message}", False, False)
            End Try

            Return result
        End Function

    End Class
End Module
