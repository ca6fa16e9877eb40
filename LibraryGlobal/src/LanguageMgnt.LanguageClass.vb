' Keeps, per country name, a set of interface texts (a LabelLanguage holding a title, a note,
' dates, numbered labels, per-form control texts and per-class texts) in the _LabelsByCountry
' dictionary, and offers lookups, merges, deletions and counts over it. CheckCountry is the
' gatekeeper that nearly every other member calls first: it rejects empty names and, when asked,
' creates the dictionary and an empty country entry. CheckCountryAndForm and CheckCountryAndClass
' build on it one level deeper, and CountryCopy merges a whole label set into one country entry.
' Failures are never raised to the caller; each member logs through logIt or addError and returns
' False, 0, Nothing or Now() instead. SetBusy remembers toolbar labels so that later busy messages
' go to them.
Imports LibraryGlobal.LanguageMgnt.Language
Imports LibraryGlobal.LanguageMgnt.LabelLanguage
Imports LibraryGlobal.LanguageMgnt.LabelControl
Imports LibraryGlobal.LanguageMgnt.LabelClass

Partial Public Module LanguageMgnt

#Region "Language class"
    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

        ''' <summary>
        ''' Status-bar label remembered by SetBusy; it stays set after the call, so every later
        ''' MyBusy call also writes to it.
        ''' </summary>
        Private theStatusLabelObject As ToolStripStatusLabel
        ''' <summary>
        ''' Tool-strip label remembered by the other SetBusy overload; the two fields are
        ''' independent, and both can be set at the same time.
        ''' </summary>
        Private theStripLabelObject As ToolStripLabel
        ''' <summary>
        ''' Sends the message to each remembered label. It uses the global busy call only when no
        ''' label has been remembered. Exceptions are logged and not rethrown, so a display failure
        ''' never stops the caller.
        ''' </summary>
        Private Sub MyBusy(ByVal theMessage As String)
            Try
                If (Not theStripLabelObject Is Nothing) Then
                    Call BusyMgnt.Busy(theStripLabelObject, theMessage, False)
                End If
                If (Not theStatusLabelObject Is Nothing) Then
                    Call BusyMgnt.Busy(theStatusLabelObject, theMessage, False)
                End If
                ' Both fields must be Nothing for this fallback. Once either SetBusy overload has
                ' run, the global busy call is no longer reached.
                If (theStripLabelObject Is Nothing And theStatusLabelObject Is Nothing) Then
                    Call BusyMgnt.Busy(theMessage, False, False)
                End If
            Catch ex As Exception
                Call addError(InfoLabel & "- unable to push local busy message.|" & ex.Message, False, False)
            End Try
        End Sub
        ''' <summary>
        ''' Replaces the remembered status label and then shows the message. A strip label stored by
        ''' an earlier call also receives this message, because MyBusy writes to every field that is
        ''' set.
        ''' </summary>
        Public Sub SetBusy(ByRef theObject As ToolStripStatusLabel, ByVal theMessage As String)
            Try
                theStatusLabelObject = theObject
                MyBusy(theMessage)
            Catch ex As Exception
                Call addError(InfoLabel & "- unable to set local status busy message.|" & ex.Message, False, False)
            End Try
        End Sub
        ''' <summary>
        ''' Same as the status overload, but for a tool-strip label. A status label set earlier
        ''' stays in use.
        ''' </summary>
        Public Sub SetBusy(ByRef theObject As ToolStripLabel, ByVal theMessage As String)
            Try
                theStripLabelObject = theObject
                MyBusy(theMessage)
            Catch ex As Exception
                Call addError(InfoLabel & "- unable to set local strip busy message.|" & ex.Message, False, False)
            End Try
        End Sub
        ''' <summary>
        ''' Merges sourceLabels into the named country and returns how many entries were added or
        ''' replaced. The country is created first if it does not exist. If an exception is caught,
        ''' the result is 0, even though entries merged before the failure stay in place, because
        ''' numCopied is only assigned at the end.
        ''' </summary>
        Public Function CountryCopy(ByVal countryName As String, ByVal sourceLabels As LanguageMgnt.LabelLanguage, Optional ByVal keepLastDate As Boolean = True, Optional ByVal deleteBefore As Boolean = False, Optional ByVal replaceIt As Boolean = True, Optional ByVal replaceTitleDescription As Boolean = True) As Integer
            Dim numCopied As Integer = 0

            Dim ii As Integer
            Dim currentReplace As Boolean
            Dim labels As LanguageMgnt.LabelLanguage

            Dim forms As String
            Dim id As Integer
            Dim classes As String

            Try
                ' ii accumulates the count through every branch and is copied to numCopied only
                ' after the whole merge succeeds.
                ii = 0
                If (sourceLabels Is Nothing) Then
                    Call addError(InfoLabel & "- unable to add labels to Country, new Labels are empty.|" & countryName, False, False)
                    numCopied = 0 : Exit Function
                End If
                ' addIt True creates an empty destination entry when the country is missing. This
                ' guarantees that the _LabelsByCountry(countryName) lookup in the merge branch
                ' finds a key. A False result here means only an empty name or a failed creation.
                If (Not CheckCountry(countryName, True)) Then
                    Call addError(InfoLabel & "- unable to add labels to Country, it does not exist.|" & countryName, False, False)
                    numCopied = 0 : Exit Function
                End If

                ' keepLastDate overrides the other flags. For example, keepLastDate True,
                ' deleteBefore True and replaceIt True become deleteBefore False and
                ' currentReplace False, so the date-based merge below is used instead of a wipe.
                currentReplace = replaceIt
                If (keepLastDate) Then
                    deleteBefore = False
                    currentReplace = False
                End If
                ' Whole-country replacement. The country was just ensured to exist, so
                ' DeleteCountry must remove it, otherwise the Add below throws on the duplicate
                ' key. That exception is caught and makes the method return 0.
                If (deleteBefore) Then
                    If (CheckCountry(countryName)) Then
                        If (Not DeleteCountry(countryName)) Then
                            Call addError(InfoLabel & "- unable to delete destination country.|" & countryName, False, False)
                        End If
                    End If
                    ' The sourceLabels instance itself becomes the country's entry, so the
                    ' caller's object and this dictionary share it from then on.
                    Call _LabelsByCountry.Add(countryName, sourceLabels)
                    ' Counts whatever sourceLabels.Count reports for the whole set; individual
                    ' lists are not walked in this branch.
                    ii = ii + sourceLabels.Count
                Else
                    ' Merge branch. deleteBefore is always False from here on, so AddControl and
                    ' AddClass below always receive False for it.
                    labels = _LabelsByCountry(countryName)
                    ' With keepLastDate, the title and note are replaced only when the source is
                    ' newer. For example, a source Changed one day after the destination's gives
                    ' CompareTo > 0. An equal or older source leaves both texts untouched.
                    If (keepLastDate) Then
                        If (sourceLabels.Changed.CompareTo(labels.Changed) > 0) Then
                            If (replaceTitleDescription) Then
                                labels(True) = sourceLabels(True)
                                labels.Information(True) = sourceLabels.Information(True)
                            End If
                        End If
                    Else
                        ' Without keepLastDate, replaceIt alone decides, through currentReplace,
                        ' whether the title and note are taken. Neither counts toward the result.
                        If (currentReplace) Then
                            If (replaceTitleDescription) Then
                                labels(True) = sourceLabels(True)
                                labels.Information(True) = sourceLabels.Information(True)
                            End If
                        End If
                    End If

                    ' A form missing from the destination is added as the source's own
                    ' LabelControl object, and its Count is added to the total. For a form present
                    ' on both sides, AddControl merges it with the flags and returns its own
                    ' count.
                    If (Not sourceLabels.formList Is Nothing) Then
                        If (labels.formList Is Nothing) Then
                            labels.formList = New System.Collections.Generic.SortedDictionary(Of String, LanguageMgnt.LabelControl)
                        End If
                        For Each forms In sourceLabels.formList.Keys
                            If (Not labels.formList.ContainsKey(forms)) Then
                                Call labels.formList.Add(forms, sourceLabels.formList(forms))
                                ii = ii + sourceLabels.formList(forms).Count
                            Else
                                ii = ii + labels.formList(forms).AddControl(sourceLabels.formList(forms), keepLastDate, deleteBefore, currentReplace)
                            End If
                        Next
                    End If

                    ' currentReplace is recomputed for numbered labels only. With keepLastDate,
                    ' existing ids are overwritten only if the source labelListChanged is later
                    ' than the destination's. Otherwise replaceIt decides.
                    If (Not sourceLabels.labelList Is Nothing) Then
                        currentReplace = replaceIt
                        If (keepLastDate) Then
                            currentReplace = False
                            If (sourceLabels.labelListChanged.CompareTo(labels.labelListChanged) > 0) Then
                                currentReplace = True
                            End If
                        End If
                        If (labels.labelList Is Nothing) Then
                            labels.labelList = New System.Collections.Generic.SortedDictionary(Of Int32, String)
                        End If
                        ' A new id is always added. An existing id is overwritten only when
                        ' currentReplace is True. Each add or overwrite counts 1, so skipped ids
                        ' add nothing.
                        For Each id In sourceLabels.labelList.Keys
                            If (Not labels.labelList.ContainsKey(id)) Then
                                Call labels.labelList.Add(id, sourceLabels.labelList(id))
                                ii = ii + 1
                            Else
                                If (currentReplace) Then
                                    labels.labelList(id) = sourceLabels.labelList(id)
                                    ii = ii + 1
                                End If
                            End If
                        Next
                    End If

                    ' For classes, currentReplace goes back to replaceIt with no date comparison
                    ' here. keepLastDate is passed to AddClass unchanged, so any date rule for
                    ' existing classes is applied there.
                    If (Not sourceLabels.classList Is Nothing) Then
                        currentReplace = replaceIt
                        If (labels.classList Is Nothing) Then
                            labels.classList = New System.Collections.Generic.SortedDictionary(Of String, LanguageMgnt.LabelClass)
                        End If
                        ' Like forms: a class missing from the destination is added as the
                        ' source's object with its Count, and an existing class is merged by
                        ' AddClass, which returns the count it reports.
                        For Each classes In sourceLabels.classList.Keys
                            If (Not labels.classList.ContainsKey(classes)) Then
                                Call labels.classList.Add(classes, sourceLabels.classList(classes))
                                ii = ii + sourceLabels.classList(classes).Count
                            Else
                                ii = ii + labels.classList(classes).AddClass(sourceLabels.classList(classes), keepLastDate, deleteBefore, currentReplace)
                            End If
                        Next
                    End If
                End If

                ' Stamps the country's change date through the CountryChanged property. After a
                ' whole-country replacement, this also stamps the shared sourceLabels object.
                Me.CountryChanged(countryName) = Now()
                numCopied = ii

            Catch ex As Exception
                Call addError(InfoLabel & "- adding country labels operation failed: " & countryName & "|" & ex.Message, False, False)
            End Try
            Return numCopied
        End Function
        ''' <summary>
        ''' Makes theCountry current only if it already exists, and only then returns True.
        ''' CheckCountry is called without addIt, so nothing is created on the success path.
        ''' </summary>
        Public Function SetCountryUsing(ByVal theCountry As String, Optional ByVal addDefault As Boolean = False) As Boolean
            Dim valaide As Boolean = False
            Try
                If (CheckCountry(theCountry)) Then
                    Me.currentCountry = theCountry
                    valaide = True
                Else
                    Call logIt("Unable to set the current country: " & theCountry, False, False)
                    ' Special case for the default country with addDefault. It becomes current and
                    ' default messages are added, yet the function still returns False, because
                    ' valaide is not set on this path.
                    If (theCountry = LanguageMgnt.DefaultCountryName And addDefault) Then
                        Me.currentCountry = LanguageMgnt.DefaultCountryName
                        Call logIt("Add default language list: " & Me.currentCountry, False, False)
                        Call AddDefaultMessage(False)
                    End If
                End If
            Catch ex As Exception
                Call addError(InfoLabel & "- setting current country operation failed: " & theCountry & "|" & ex.Message, False, False)
            End Try
            Return valaide
        End Function
        ''' <summary>
        ''' Removes a country from the Xml data first and from the dictionary only if that succeeds.
        ''' A failed Xml deletion therefore leaves the in-memory entry in place and returns False.
        ''' </summary>
        Public Function DeleteCountry(ByVal theCountry As String) As Boolean
            Dim validate As Boolean = False

            Try
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to delete country: " & theCountry, False, False)
                Else
                    ' The country name is the element name under /Root/. On success, the
                    ' class-level Changed date is stamped before the entry is removed.
                    If (_XmlData.DeleteElement("/Root/", theCountry)) Then
                        Me.Changed = Now()
                        Call _LabelsByCountry.Remove(theCountry)
                        validate = True
                    Else
                        Call logIt("Unable to delete country from Xml file: " & theCountry, False, False)
                    End If
                End If
            Catch ex As Exception
                Call addError(InfoLabel & "- deleting country operation failed: " & theCountry & "|" & ex.Message, False, False)
            End Try
            Return validate
        End Function
        ''' <summary>
        ''' Returns True when countryName has an entry, creating it only when addIt is True. Len
        ''' treats Nothing as length 0, so a Nothing name is rejected like an empty one. Each early
        ''' Exit Function returns the default False.
        ''' </summary>
        Public Function CheckCountry(ByVal countryName As String, Optional ByVal addIt As Boolean = False) As Boolean
            Dim validate As Boolean = False
            Try
                If (Len(countryName) <= 0) Then
                    Call logIt("Unable to validate empty country", False, False)
                    Exit Function
                End If
                ' With a Nothing dictionary and addIt False, this is logged as an error rather
                ' than a plain log line. With addIt True, a fresh empty dictionary is created and
                ' Changed is stamped.
                If (_LabelsByCountry Is Nothing) Then
                    If (addIt) Then
                        _LabelsByCountry = New System.Collections.Generic.Dictionary(Of String, LanguageMgnt.LabelLanguage)
                        If (_LabelsByCountry Is Nothing) Then
                            Call logIt("Unable to create Label object", False, False)
                            Exit Function
                        End If
                        Me.Changed = Now()
                    Else
                        Call addError(InfoLabel & "- unable to validate labels, list is empty|" & countryName, False, False)
                        Exit Function
                    End If
                End If
                ' A missing country gets a new empty LabelLanguage only with addIt. Adding a
                ' country stamps the class-level Changed date, so a lookup alone never marks data
                ' as changed.
                If (_LabelsByCountry.ContainsKey(countryName) = False) Then
                    If (addIt) Then
                        Dim theLabel As LanguageMgnt.LabelLanguage = New LanguageMgnt.LabelLanguage(logActivity, Nothing)
                        If (theLabel Is Nothing) Then
                            Call logIt("Unable to allocate new country's Label: " & countryName, False, False)
                            Exit Function
                        End If
                        Call _LabelsByCountry.Add(countryName, theLabel)
                        If (_LabelsByCountry.ContainsKey(countryName) = False) Then
                            Call addError(InfoLabel & "- unable to add new country|" & countryName, False, False)
                            Exit Function
                        End If
                        Me.Changed = Now()
                    Else
                        Call logIt("Unknow to validate Country: " & countryName, False, False)
                        Exit Function
                    End If
                End If
                validate = True
            Catch ex As Exception
                Call addError(InfoLabel & "- check country: " & countryName & "|" & ex.Message, False, False)
            End Try
            Return validate
        End Function
        ''' <summary>
        ''' Checks a form under the current country, with error display off. Any creation follows
        ''' addIt, as in CheckCountryAndForm.
        ''' </summary>
        Public Function CheckForm(ByVal formName As String, Optional ByVal addIt As Boolean = False) As Boolean
            Dim validate As Boolean = False
            Try
                validate = Me.CheckCountryAndForm(_currentCountry, formName, addIt, False)
            Catch ex As Exception
                Call addError(InfoLabel & "- checking Form operation failed: " & formName & "|" & ex.Message, False, False)
            End Try
            Return validate
        End Function
        ''' <summary>
        ''' Same as CheckForm, but for a class under the current country.
        ''' </summary>
        Public Function CheckClass(ByVal className As String, Optional ByVal addIt As Boolean = False) As Boolean
            Dim validate As Boolean = False
            Try
                validate = Me.CheckCountryAndClass(_currentCountry, className, addIt, False)
            Catch ex As Exception
                Call addError(InfoLabel & "- check Class: " & className & "|" & ex.Message, False, False)
            End Try
            Return validate
        End Function
        ''' <summary>
        ''' Checks in a fixed order: country, then form name, then the form list, then the form
        ''' entry. With addIt True and an empty formName, the country may already have been created
        ''' before the empty name makes the call return False.
        ''' </summary>
        Public Function CheckCountryAndForm(ByVal countryName As String, ByVal formName As String, Optional ByVal addIt As Boolean = False, Optional ByVal displayErr As Boolean = False) As Boolean
            Dim validate As Boolean = False
            Try
                If (Not CheckCountry(countryName, addIt)) Then
                    Call logIt("Unknow to validate Country and Form: " & formName, displayErr, False)
                    Exit Function
                End If
                If (Len(formName) <= 0) Then
                    Call logIt("Unable to validate empty Form: " & countryName, displayErr, False)
                    Exit Function
                End If
                ' A Nothing formList is created only with addIt. A new, still empty list stamps
                ' Changed, just as adding a form does.
                If (_LabelsByCountry(countryName).formList Is Nothing) Then
                    If (addIt) Then
                        _LabelsByCountry(countryName).formList = New System.Collections.Generic.SortedDictionary(Of String, LanguageMgnt.LabelControl)
                        Me.Changed = Now()
                    Else
                        Call logIt("Unable to check country, list is empty: " & countryName, displayErr, False)
                        Exit Function
                    End If
                End If
                ' A missing form gets a new empty LabelControl. Without addIt, the call logs and
                ' returns False, so the read-only callers below never add forms.
                If (_LabelsByCountry(countryName).formList.ContainsKey(formName) = False) Then
                    If (addIt) Then
                        Dim theLabel As LanguageMgnt.LabelControl = New LanguageMgnt.LabelControl(logActivity, Nothing)
                        If (theLabel Is Nothing) Then
                            Call logIt("Unable to allocate new Label list: " & countryName & "\" & formName, displayErr, False)
                            Exit Function
                        End If
                        Call _LabelsByCountry(countryName).formList.Add(formName, theLabel)
                        If (_LabelsByCountry(countryName).formList.ContainsKey(formName) = False) Then
                            Call addError(InfoLabel & "- unable to add new object Form|" & formName, displayErr, False)
                            Exit Function
                        End If
                        Me.Changed = Now()
                    Else
                        Call logIt("Unable to validate Form checking: " & countryName & "\" & formName, displayErr, False)
                        Exit Function
                    End If
                End If
                validate = True
            Catch ex As Exception
                Call addError(InfoLabel & "- checking Country and Form operation failed: " & countryName & "\" & formName & "|" & ex.Message, displayErr, False)
            End Try
            Return validate
        End Function
        ''' <summary>
        ''' Same order and rules as CheckCountryAndForm, applied to classList and LabelClass
        ''' entries.
        ''' </summary>
        Public Function CheckCountryAndClass(ByVal countryName As String, ByVal className As String, Optional ByVal addIt As Boolean = False, Optional ByVal displayErr As Boolean = False) As Boolean
            Dim validate As Boolean = False
            Try
                If (Not CheckCountry(countryName, addIt)) Then
                    Call logIt("Unknow to validate Country and Class: " & className, displayErr, False)
                    Exit Function
                End If
                If (Len(className) <= 0) Then
                    Call logIt("Unable to validate empty Class: " & countryName, displayErr, False)
                    Exit Function
                End If
                If (_LabelsByCountry(countryName).classList Is Nothing) Then
                    If (addIt) Then
                        _LabelsByCountry(countryName).classList = New System.Collections.Generic.SortedDictionary(Of String, LanguageMgnt.LabelClass)
                        Me.Changed = Now()
                    Else
                        Call logIt("Unable to check country, list is empty: " & countryName, displayErr, False)
                        Exit Function
                    End If
                End If
                ' A missing class gets a new empty LabelClass when addIt is True. Otherwise the
                ' call returns False.
                If (_LabelsByCountry(countryName).classList.ContainsKey(className) = False) Then
                    If (addIt) Then
                        Dim theLabel As LanguageMgnt.LabelClass = New LanguageMgnt.LabelClass(logActivity, Nothing)
                        If (theLabel Is Nothing) Then
                            Call logIt("Unable to allocate new Label list: " & countryName & "\" & className, displayErr, False)
                            Exit Function
                        End If
                        Call _LabelsByCountry(countryName).classList.Add(className, theLabel)
                        If (_LabelsByCountry(countryName).classList.ContainsKey(className) = False) Then
                            Call addError(InfoLabel & "- unable to add new object Class|" & className, displayErr, False)
                            Exit Function
                        End If
                        Me.Changed = Now()
                    Else
                        Call logIt("Unable to validate Class checking: " & countryName & "\" & className, displayErr, False)
                        Exit Function
                    End If
                End If
                validate = True
            Catch ex As Exception
                Call addError(InfoLabel & "- check Country and Class: " & countryName & "\" & className & "|" & ex.Message, displayErr, False)
            End Try
            Return validate
        End Function
        ''' <summary>
        ''' Default indexer for a country's title, stored as LabelLanguage(True). For an unknown
        ''' country, Get exits and returns Nothing, and Set only logs. CheckCountry is called
        ''' without addIt, so neither accessor creates a country.
        ''' </summary>
        Default Public Property Item(ByVal theCountry As String) As String
            Get
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get title, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If
                Return _LabelsByCountry(theCountry)(True)
            End Get
            Set(ByVal value As String)
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to set title, country is unknow: " & theCountry, False, False)
                Else
                    _LabelsByCountry(theCountry)(True) = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' A country's note, stored as Information(True). Unknown countries follow the same rules
        ''' as the title: Nothing on get, a log line only on set.
        ''' </summary>
        Public Property CountryNote(ByVal theCountry As String) As String
            Get
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get note, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If
                Return _LabelsByCountry(theCountry).Information(True)
            End Get
            Set(ByVal value As String)
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to set note, country is unknow: " & theCountry, False, False)
                Else
                    _LabelsByCountry(theCountry).Information(True) = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Created date of a country. An unknown country returns the current time, which a caller
        ''' cannot tell apart from a real stored date.
        ''' </summary>
        Public Property CountryCreated(ByVal theCountry As String) As Date
            Get
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get created date, country is unknow: " & theCountry, False, False)
                    Return Now()
                End If
                Return _LabelsByCountry(theCountry).Created
            End Get
            Set(ByVal value As Date)
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to set created date, country is unknow: " & theCountry, False, False)
                Else
                    _LabelsByCountry(theCountry).Created = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Changed date that CountryCopy compares and stamps. An unknown country reads as Now() and
        ''' ignores writes.
        ''' </summary>
        Public Property CountryChanged(ByVal theCountry As String) As Date
            Get
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get changed date, country is unknow: " & theCountry, False, False)
                    Return Now()
                End If
                Return _LabelsByCountry(theCountry).Changed
            End Get
            Set(ByVal value As Date)
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to set changed date, country is unknow: " & theCountry, False, False)
                Else
                    _LabelsByCountry(theCountry).Changed = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Date of the numbered-label list, which CountryCopy compares when keepLastDate is set.
        ''' Unknown countries read as Now().
        ''' </summary>
        Public Property LabelsChanged(ByVal theCountry As String) As Date
            Get
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get labels changed date, country is unknow: " & theCountry, False, False)
                    Return Now()
                End If
                Return _LabelsByCountry(theCountry).labelListChanged
            End Get
            Set(ByVal value As Date)
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to set labels changed date, country is unknow: " & theCountry, False, False)
                Else
                    _LabelsByCountry(theCountry).labelListChanged = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Change date of one form. Both the country and the form must already exist, because addIt
        ''' is False. Otherwise Now() is returned or the write is dropped.
        ''' </summary>
        Public Property FormsChanged(ByVal theCountry As String, ByVal theForm As String) As Date
            Get
                If (Not CheckCountryAndForm(theCountry, theForm, False, False)) Then
                    Call logIt("Unable to get forms changed date, country is unknow: " & theCountry & "/" & theForm, False, False)
                    Return Now()
                End If
                Return _LabelsByCountry(theCountry).formList(theForm).Changed
            End Get
            Set(ByVal value As Date)
                If (Not CheckCountryAndForm(theCountry, theForm, False, False)) Then
                    Call logIt("Unable to set forms changed date, country is unknow: " & theCountry & "/" & theForm, False, False)
                Else
                    _LabelsByCountry(theCountry).formList(theForm).Changed = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Private wrapper around __CountryCount, read by CountryCount.
        ''' </summary>
        Private Property _CountryCount() As Integer
            Get
                Return __CountryCount
            End Get
            Set(ByVal value As Integer)
                __CountryCount = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the larger of the stored count and the dictionary's entry count. For example, a
        ''' stored 5 with 3 entries gives 5, and a stored 2 with 3 entries gives 3. With no
        ''' dictionary, a positive stored count is returned, and otherwise 0 with an error.
        ''' </summary>
        Public ReadOnly Property CountryCount() As Integer
            Get
                If (_LabelsByCountry Is Nothing) Then
                    If (_CountryCount > 0) Then
                        Return _CountryCount
                    End If
                    Call addError(InfoLabel & "- unable to count country, list is empty.|Language", False, False)
                    Return 0
                End If
                If (_CountryCount > _LabelsByCountry.Count) Then
                    Return _CountryCount
                End If
                Return _LabelsByCountry.Count
            End Get
        End Property
        ''' <summary>
        ''' Totals all countries by summing five category totals. Each of the shown totals skips
        ''' countries whose form list is Nothing. With no dictionary, the result is 0 and an error
        ''' is logged.
        ''' </summary>
        Public ReadOnly Property CountryAllLabelCount() As Integer
            Get
                Dim ii As Integer = 0
                If (_LabelsByCountry Is Nothing) Then
                    Call addError(InfoLabel & "- unable to count all label, country list is empty.|Language", False, False)
                    Return ii
                End If
                ii = ii + Me.CountryMessageCount
                ii = ii + Me.CountryMsgFormCount
                ii = ii + Me.CountryControlCount
                ii = ii + Me.CountryTipCount
                ii = ii + Me.CountryMsgClassCount
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Per-country version of the five-way sum. An unknown country gives 0 before any category
        ''' is read.
        ''' </summary>
        Public ReadOnly Property CountryNbAllLabel(ByVal theCountry As String) As Integer
            Get
                Dim howMany As Integer = 0

                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get all Message and Label count, operation failed: " & theCountry, False, False)
                    Return howMany
                End If

                howMany = howMany + Me.CountryMessageCount(theCountry)
                howMany = howMany + Me.CountryMsgFormCount(theCountry)
                howMany = howMany + Me.CountryControlCount(theCountry)
                howMany = howMany + Me.CountryTipCount(theCountry)
                howMany = howMany + Me.CountryMsgClassCount(theCountry)
                Return howMany
            End Get
        End Property
        ''' <summary>
        ''' Sums each country's CountLabel over every dictionary key. With no dictionary, the result
        ''' is 0 and an error is logged.
        ''' </summary>
        Public ReadOnly Property CountryMessageCount() As Integer
            Get
                Dim ii As Integer = 0
                Dim countries As String

                If (_LabelsByCountry Is Nothing) Then
                    Call addError(InfoLabel & "- unable to count msg, country list is empty.|Language", False, False)
                    Return ii
                End If

                For Each countries In _LabelsByCountry.Keys
                    ii = ii + _LabelsByCountry(countries).CountLabel
                Next
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' CountLabel of one country. An unknown country falls through to 0.
        ''' </summary>
        Public ReadOnly Property CountryMessageCount(ByVal theCountry As String) As Integer
            Get
                Dim ii As Integer = 0
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get Message count, country is unknow: " & theCountry, False, False)
                Else
                    Return _LabelsByCountry(theCountry).CountLabel
                End If
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Number of forms reported by CountFormList for one country. An unknown country gives 0.
        ''' </summary>
        Public ReadOnly Property CountryFormCount(ByVal theCountry As String) As Integer
            Get
                Dim ii As Integer = 0
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get Form count, country is unknow: " & theCountry, False, False)
                Else
                    Return _LabelsByCountry(theCountry).CountFormList
                End If
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Sums CountMessageList over every form of every country. Countries whose formList is
        ''' Nothing add nothing.
        ''' </summary>
        Public ReadOnly Property CountryMsgFormCount() As Integer
            Get
                Dim ii As Integer = 0
                Dim countries, forms As String
                If (_LabelsByCountry Is Nothing) Then
                    Call addError(InfoLabel & "- unable to count form msg, country list is empty.|Language", False, False)
                    Return ii
                End If

                For Each countries In _LabelsByCountry.Keys
                    If (Not _LabelsByCountry(countries).formList Is Nothing) Then
                        For Each forms In _LabelsByCountry(countries).formList.Keys
                            ii = ii + _LabelsByCountry(countries).formList(forms).CountMessageList
                        Next
                    End If
                Next
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Same sum, limited to one country. An unknown country or a Nothing formList gives 0.
        ''' </summary>
        Public ReadOnly Property CountryMsgFormCount(ByVal theCountry As String) As Integer
            Get
                Dim ii As Integer = 0
                Dim forms As String
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get all Form Message count, operation failed: " & theCountry, False, False)
                Else
                    If (Not _LabelsByCountry(theCountry).formList Is Nothing) Then
                        For Each forms In _LabelsByCountry(theCountry).formList.Keys
                            ii = ii + _LabelsByCountry(theCountry).formList(forms).CountMessageList
                        Next
                    End If
                End If
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Message count of one form, which must already exist; otherwise the result is 0.
        ''' </summary>
        Public ReadOnly Property CountryMsgFormCount(ByVal theCountry As String, ByVal theForm As String) As Integer
            Get
                Dim ii As Integer = 0
                If (Not CheckCountryAndForm(theCountry, theForm, False, False)) Then
                    Call logIt("Unable to get Message count, operation failed: " & theCountry & "\" & theForm, False, False)
                Else
                    If (Not _LabelsByCountry(theCountry).formList Is Nothing) Then
                        Return _LabelsByCountry(theCountry).formList(theForm).CountMessageList
                    End If
                End If
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Sums CountControlList over every form of every country. Countries without a form list
        ''' add 0.
        ''' </summary>
        Public ReadOnly Property CountryControlCount() As Integer
            Get
                Dim ii As Integer = 0
                Dim countries, forms As String

                If (_LabelsByCountry Is Nothing) Then
                    Call addError(InfoLabel & "- unable to count control, country list is empty.|Language", False, False)
                    Return ii
                End If

                For Each countries In _LabelsByCountry.Keys
                    If (Not _LabelsByCountry(countries).formList Is Nothing) Then
                        For Each forms In _LabelsByCountry(countries).formList.Keys
                            ii = ii + _LabelsByCountry(countries).formList(forms).CountControlList
                        Next
                    End If
                Next
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Control total for one country. An unknown country or a Nothing formList gives 0.
        ''' </summary>
        Public ReadOnly Property CountryControlCount(ByVal theCountry As String) As Integer
            Get
                Dim ii As Integer = 0
                Dim forms As String
                If (Not CheckCountry(theCountry)) Then
                    Call logIt("Unable to get all Control count, operation failed: " & theCountry, False, False)
                Else
                    If (Not _LabelsByCountry(theCountry).formList Is Nothing) Then
                        For Each forms In _LabelsByCountry(theCountry).formList.Keys
                            ii = ii + _LabelsByCountry(theCountry).formList(forms).CountControlList
                        Next
                    End If
                End If
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Control count of one existing form. Any failed check gives 0.
        ''' </summary>
        Public ReadOnly Property CountryControlCount(ByVal theCountry As String, ByVal theForm As String) As Integer
            Get
                Dim ii As Integer = 0
                If (Not CheckCountryAndForm(theCountry, theForm, False, False)) Then
                    Call logIt("Unable to get Control count, operation failed: " & theCountry & "\" & theForm, False, False)
                Else
                    If (Not _LabelsByCountry(theCountry).formList Is Nothing) Then
                        Return _LabelsByCountry(theCountry).formList(theForm).CountControlList
                    End If
                End If
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Sums CountTipList over every form of every country. Countries without a form list add 0.
        ''' </summary>
        Public ReadOnly Property CountryTipCount() As Integer
            Get
                Dim ii As Integer = 0
                Dim countries, forms As String

                If (_LabelsByCountry Is Nothing) Then
                    Call addError(InfoLabel & "- unable to count tip, country list is empty.|Language", False, False)
                    Return ii
                End If

                For Each countries In _LabelsByCountry.Keys
                    If (Not _LabelsByCountry(countries).formList Is Nothing) Then
                        For Each forms In _LabelsByCountry(countries).formList.Keys
                            ii = ii + _LabelsByCountry(countries).formList(forms).CountTipList
                        Next
                    End If
                Next
                Return ii
            End Get
        End Property
        ''' <summary>
        ''' Backing value for _CountryCount. It starts at 0, so until it is set, CountryCount
        ''' reflects only the dictionary.
        ''' </summary>
        Private __CountryCount As Integer
    End Class
#End Region

End Module
