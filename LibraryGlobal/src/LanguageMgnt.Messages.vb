' Keeps the per-country label text in the shared _LabelsByCountry dictionary and moves it between
' text files, the language dialog, an XML store and callers. Each country entry holds numeric
' messages (labelList), per-form control labels (formList) and per-class numbered messages
' (classList). The INI and LNG importers and SetMessage create a missing country entry on demand.
' GetMessage, StoreLabelsClass and the form editors expect the entry to exist already and report
' failure otherwise. When no country name is passed, _currentCountry is used, so it must be set
' before the calls that rely on it.
Imports System.IO


Partial Public Module LanguageMgnt
    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

        ''' <summary>
        ''' Copies one class's title and, if the grid was edited, its whole message list from the
        ''' dialog into the country's classList entry. Returns True on success and False when the
        ''' country or class check fails, the window is Nothing, or an exception occurs.
        ''' </summary>
        Public Function StoreLabelsClass(ByVal theLanguageWindow As LanguageDialog, ByVal theCountry As String, ByVal className As String,
                                     Optional ByVal displayErr As Boolean = False) As Boolean
            Dim bErr As Boolean = False

            Try
                ' The country/class pair must already exist, because the With block below indexes
                ' both dictionaries directly.
                If (Not CheckCountryAndClass(theCountry, className, False, False)) Then
                    addError("Unable to process Class labels from: " & theCountry & "\" & className, displayErr, False)
                    Exit Try
                End If

                If (theLanguageWindow Is Nothing) Then
                    addError("Unable to keep data from empty Class: " & theCountry & "\" & className, displayErr, False)
                    Exit Try
                End If

                With _LabelsByCountry(theCountry).classList(className)
                    .labelTitle = theLanguageWindow.ClassTitle.Text
                    ' The stored list is replaced only when the dialog flags a grid change, so an
                    ' untouched grid keeps the stored messages and their timestamp.
                    If (theLanguageWindow.dataGridClassChanged) Then
                        ' The list is cleared before rows are read, so an exception while reading
                        ' rows leaves it partly rebuilt and theMessageListChanged not updated.
                        .theMessageList.Clear()
                        For Each theRow As DataGridViewRow In theLanguageWindow.DataGridClass.Rows
                            ' Rows whose id cell converts to zero or less are skipped; an empty id
                            ' cell converts to 0, so a blank row adds nothing.
                            If (CInt(theRow.Cells(0).Value) > 0) Then
                                .theMessageList.Add(CInt(theRow.Cells(0).Value), CStr(theRow.Cells(1).Value))
                            End If
                        Next
                        .theMessageListChanged = Now
                    End If
                End With
                bErr = True

            Catch ex As Exception
                addError(InfoLabel & "- unable to record Class labels from: " & theCountry & "\" & className & "|" & ex.Message, displayErr, False)
            End Try

            Return bErr
        End Function

        ' Get label message
        '
        Public Function GetMessage(ByVal idName As Integer, Optional ByVal countryName As String = Nothing, Optional ByVal returnNullIfEmpty As Boolean = False) As String
            ' The fallback result is unkownValue, or Nothing when the caller asks for Nothing.
            ' Every early exit and the Catch return this value unchanged.
            Dim theMsg As String = CStr(IIf((returnNullIfEmpty = False), unkownValue, Nothing))

            Try
                ' An empty or missing countryName falls back to _currentCountry.
                Dim theCountry As String = CStr(IIf(Len(countryName) > 0, countryName, _currentCountry))

                If (idName <= 0) Then
                    logIt("Unable to get message country, id name is null: " & theCountry, False, False)
                    Exit Try
                ElseIf (Len(theCountry) <= 0) Then
                    logIt("Unable to get message country: " & idName.ToString, False, False)
                    Exit Try
                ElseIf (_LabelsByCountry(theCountry) IsNot Nothing) Then
                    If (_LabelsByCountry(theCountry).labelList IsNot Nothing) Then
                        If (Not _LabelsByCountry(theCountry).labelList.ContainsKey(idName)) Then
                            logIt("Unknow Message Country: " & idName, False, False)
                            Exit Try
                        End If

                        ' The stored text may itself be a cross-reference to another id. The loop
                        ' follows the chain until it reaches plain text. seenIds holds every id
                        ' already visited, so a chain that loops back (5 to 12 to 5) stops instead
                        ' of running forever.
                        theMsg = _LabelsByCountry(theCountry).labelList(idName)
                        Dim seenIds As New HashSet(Of Integer)
                        seenIds.Add(idName)
                        Do While (CheckCrossMessage(theMsg))
                            ' A reference is followed by its numeric id in the same country. A
                            ' broken or circular reference yields unkownValue rather than Nothing.
                            ' Text that Val cannot read gives id 0, which is rejected.
                            Dim crossId As Integer = CInt(Val(GetCrossMessage(theMsg)))
                            ' Val reads only leading digits. A number too large for Integer makes
                            ' CInt throw, and the Catch then returns the unresolved reference text
                            ' still held in theMsg.
                            If (crossId <= 0 OrElse Not seenIds.Add(crossId) OrElse Not _LabelsByCountry(theCountry).labelList.ContainsKey(crossId)) Then
                                logIt("Unknow Message Country: " & crossId, False, False)
                                theMsg = unkownValue
                                Exit Do
                            End If
                            theMsg = _LabelsByCountry(theCountry).labelList(crossId)
                        Loop
                    Else
                        addError(InfoLabel & "- message-id list is empty: " & idName & "|" & theCountry, False, False)
                    End If
                Else
                    addError(InfoLabel & "- message-id is empty: " & idName & "|" & theCountry, False, False)
                End If

            Catch ex As Exception
                addError(InfoLabel & "- get message country: " & idName & ":" & countryName & "|" & ex.Message, False, False)
            End Try

            Return theMsg
        End Function

        ' Check cross message
        '
        Private Function CheckCrossMessage(ByVal theMsg As String) As Boolean
            ' True only when the text starts with crossMSG and has at least one character after
            ' it. Text equal to the bare prefix, or Nothing (length 0), is not treated as a
            ' reference.
            Dim bInfo As Boolean = False

            Try
                If (Len(theMsg) > Len(crossMSG)) AndAlso (Left(theMsg, Len(crossMSG)) = crossMSG) Then
                    bInfo = True
                End If

            Catch ex As Exception
                addError(InfoLabel & "- check cross message operation failed: " & theMsg & "|" & ex.Message, False, False)
            End Try

            Return bInfo
        End Function

        ' Check over message
        '
        Private Function CheckOverMessage(ByVal theMsg As String) As Boolean
            ' The mirror of CheckCrossMessage: the text must end with crossMSG and be strictly
            ' longer than it.
            Dim bInfo As Boolean = False

            Try
                If (Len(theMsg) > Len(crossMSG)) AndAlso (Right(theMsg, Len(crossMSG)) = crossMSG) Then
                    bInfo = True
                End If

            Catch ex As Exception
                addError(InfoLabel & "- check over message operation failed: " & theMsg & "|" & ex.Message, False, False)
            End Try

            Return bInfo
        End Function

        ' Get cross message
        '
        Private Function GetCrossMessage(ByVal theMsg As String) As String
            ' Strips the first Len(crossMSG) characters without checking what they are. Callers
            ' must first confirm the prefix with CheckCrossMessage. Text no longer than the prefix
            ' is returned as it is.
            Dim sCrossMsg As String = theMsg

            Try
                If (Len(theMsg) > Len(crossMSG)) Then
                    sCrossMsg = theMsg.Remove(0, Len(crossMSG))
                End If

            Catch ex As Exception
                addError(InfoLabel & "- get cross message operation failed: " & theMsg & "|" & ex.Message, False, False)
            End Try

            Return sCrossMsg
        End Function

        ' Get over message
        '
        Private Function GetOverMessage(ByVal theMsg As String) As String
            Dim sCrossMsg As String = theMsg

            Try
                If (Len(theMsg) > Len(crossMSG)) Then
                    ' Replace removes every occurrence of crossMSG anywhere in the text, not only
                    ' a trailing one.
                    sCrossMsg = theMsg.Replace(crossMSG, "")
                End If

            Catch ex As Exception
                addError(InfoLabel & "- get over message operation failed: " & theMsg & "|" & ex.Message, False, False)
            End Try

            Return sCrossMsg
        End Function

        ' Import label from INI file
        '
        Public Function ImportLabelFromINI(ByVal theFile As String, Optional ByVal replaceValues As Boolean = False, Optional ByVal countryName As String = Nothing) As Boolean
            ' Starts True so the result reflects ImportINIFileLabel. Only the Catch forces False;
            ' the early exits return True.
            Dim bErr As Boolean = True

            Try
                ' If both countryName and _currentCountry are Nothing, the Add below throws on the
                ' null key and the Catch returns False.
                Dim theCountry As String = CStr(IIf(Len(countryName) > 0, countryName, _currentCountry))

                If (_LabelsByCountry Is Nothing) Then
                    _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
                    If (_LabelsByCountry Is Nothing) Then
                        logIt("Unable to create Label in null language object.", False, False)
                        Exit Try
                    End If
                End If

                ' A new LabelLanguage is created for an unknown country, so importing can
                ' introduce a language that GetMessage can later read.
                If (Not _LabelsByCountry.ContainsKey(theCountry)) Then
                    _LabelsByCountry.Add(theCountry, New LabelLanguage(logActivity, Nothing))
                End If

                If (_LabelsByCountry.ContainsKey(theCountry)) Then
                    ' The form dictionary is created lazily because the importer is given this
                    ' reference and adds sections to it directly.
                    If (_LabelsByCountry(theCountry).formList Is Nothing) Then
                        _LabelsByCountry(theCountry).formList = New SortedDictionary(Of String, LabelControl)
                    End If
                    ' Import all Form labels from the same country
                    bErr = ImportINIFileLabel(_LabelsByCountry(theCountry).formList, theFile, replaceValues)
                Else
                    logIt("Unable to import INI data, language does not exist: " & theCountry, False, False)
                End If

            Catch ex As Exception
                addError(InfoLabel & "- importing INI file data operation failed: " & ex.Message & "|" & theFile, False, False)
                bErr = False
            End Try

            Return bErr
        End Function

        ' Import label from INI file
        '
        Private Function ImportINIFileLabel(ByRef theLabels As SortedDictionary(Of String, LabelControl), ByVal theFile As String, Optional ByVal replaceValues As Boolean = False) As Boolean
            ' Parses an INI-style file into theLabels, one LabelControl per [section], with
            ' name=value pairs stored in its theControlList. A line with no "=" continues the
            ' previous value, joined with "[BR]". For example "[Main]", "btnOk=OK", "  more" gives
            ' theControlList("btnOk") = "OK[BR]more". Returns True only when the whole file has
            ' been read.
            Dim bReturn As Boolean = False

            ' Create the "StreamReader" to read the file
            Dim myReader As StreamReader = Nothing

            Try : BusyMgnt.Busy("INI Import: " & theFile, False, False)
                Dim theKey As String, theSeek As String
                Dim theLine As String

                ' A Nothing dictionary or empty path is logged and returns False without reading
                ' anything.
                If (theLabels Is Nothing) Or (Len(theFile) <= 0) Then
                    logIt("Unable to import INI data in null object: " & theFile, False, False)
                    Exit Try
                ElseIf (Not File.Exists(theFile)) Then
                    logIt("Unable to import without existing INI file: " & theFile, False, False)
                    Exit Try
                End If

                Dim theArr() As String = Nothing

                theLine = Nothing : theKey = Nothing : theSeek = Nothing
                Dim theStream As Stream = File.OpenRead(theFile)
                ' Text is decoded with the system's default ANSI code page, so files are expected
                ' in that encoding rather than UTF-8.
                myReader = New StreamReader(theStream, System.Text.Encoding.Default)
                myReader.BaseStream.Seek(0, SeekOrigin.Begin)

                Do While (myReader.Peek() > -1)
                    theLine = Trim(myReader.ReadLine())

                    ' Lines are trimmed first, so ";" or "[" after leading spaces still counts as
                    ' a comment or header. An empty line falls through to the value branch below.
                    If (Len(theLine) > 0 AndAlso theLine.Chars(0).ToString = ";") Then
                        Continue Do
                    ElseIf (Len(theLine) > 0 AndAlso theLine.Chars(0).ToString = "[") Then
                        ' A new header drops the pending continuation target, so following
                        ' "=-less" lines cannot append to a value from the previous section.
                        theArr = Nothing
                        theSeek = Nothing
                        theKey = StrBefore(StrAfter(theLine, "["), "]")
                        If (Not theLabels.ContainsKey(theKey)) Then
                            theLabels.Add(theKey, New LabelControl(logActivity, Nothing))
                        End If
                        ' If the section still cannot be found, theKey is cleared and every line
                        ' up to the next header is ignored.
                        If (Not theLabels.ContainsKey(theKey)) Then
                            logIt("Unable to create new Categrory: " & theKey, False, False)
                            theKey = Nothing
                        End If
                    Else
                        ' Only theArr(1) is stored, so a value is the text between the first and
                        ' second "="; anything after a second "=" is not kept.
                        theArr = Split(theLine, "=")
                        ' Comparing a String with Nothing treats Nothing as "", so lines before
                        ' any header, or under a header with an empty name, are skipped.
                        If (theKey <> Nothing) Then
                            If (theArr.Length > 1) Then
                                theSeek = Trim(theArr(0))

                                ' An existing name keeps its value unless replaceValues is True.
                                ' The name is trimmed but the value keeps any space that follows
                                ' "=".
                                If (Not theLabels(theKey).theControlList.ContainsKey(theSeek)) Then
                                    theLabels(theKey).theControlList.Add(theSeek, theArr(1))
                                ElseIf (replaceValues) Then
                                    theLabels(theKey).theControlList.Item(theSeek) = theArr(1)
                                End If
                            Else
                                ' A line with no "=" is appended to the last name read, as "[BR]"
                                ' plus the line. An empty line fails the length test and ends the
                                ' continuation.
                                If (theSeek <> Nothing And Len(theArr(0)) > 0) Then
                                    theLabels(theKey).theControlList.Item(theSeek) &= "[BR]" & theArr(0)
                                Else
                                    theSeek = Nothing
                                End If
                            End If
                        End If
                    End If
                Loop

                bReturn = True

            Catch ex As Exception
                addError(InfoLabel & "- importing INI file operation failed: " & ex.Message & "|" & theFile, False, False)

            Finally
                ' Closing the reader also closes the file stream it wraps. The busy indicator is
                ' cleared on every path, including early exits and exceptions.
                If (myReader IsNot Nothing) Then
                    myReader.Close()
                    myReader = Nothing
                End If
                BusyMgnt.NotBusy(False)
            End Try

            Return bReturn
        End Function

        ' Import label from LNG file
        '
        Public Function ImportLabelFromLNG(ByVal theFile As String, Optional ByVal replaceValues As Boolean = False, Optional ByVal countryName As String = Nothing) As Boolean
            ' Same flow as ImportLabelFromINI, but fills the country's classList through
            ' ImportLNGFileLabel. It returns True on the early exits, and the Catch returns False.
            Dim bErr As Boolean = True

            Try
                Dim theCountry As String = CStr(IIf(Len(countryName) > 0, countryName, _currentCountry))

                If (_LabelsByCountry Is Nothing) Then
                    _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
                    If (_LabelsByCountry Is Nothing) Then
                        logIt("Unable to create Label in null language object.", False, False)
                        Exit Try
                    End If
                End If

                If (Not _LabelsByCountry.ContainsKey(theCountry)) Then
                    _LabelsByCountry.Add(theCountry, New LabelLanguage(logActivity, Nothing))
                End If

                If (_LabelsByCountry.ContainsKey(theCountry)) Then
                    ' Created lazily because the importer adds class sections to this dictionary
                    ' in place.
                    If (_LabelsByCountry(theCountry).classList Is Nothing) Then
                        _LabelsByCountry(theCountry).classList = New SortedDictionary(Of String, LabelClass)
                    End If
                    ' Import all class labels from the same country
                    bErr = ImportLNGFileLabel(_LabelsByCountry(theCountry).classList, theFile, replaceValues)
                Else
                    logIt("Unable to import LNG data, language does not exist: " & theCountry, False, False)
                End If

            Catch ex As Exception
                addError(InfoLabel & "- importing LNG file data operation failed: " & ex.Message & "|" & theFile, False, False)
                bErr = False
            End Try

            Return bErr
        End Function

        ' Import label from LNG file
        '
        Private Function ImportLNGFileLabel(ByRef theLabels As SortedDictionary(Of String, LabelClass), ByVal theFile As String, Optional ByVal replaceValues As Boolean = False) As Boolean
            ' Parses an LNG file into theLabels, one LabelClass per [section], with numeric
            ' id=text pairs in its theMessageList. A line with no "=" continues the last id. For
            ' example "[Dlg]", "12=Hello", "world" gives theMessageList(12) = "Hello[BR]world".
            ' Returns True only when the whole file has been read.
            Dim bReturn As Boolean = False

            ' Create the "StreamReader" to read the file
            Dim myReader As StreamReader = Nothing

            Try : BusyMgnt.Busy("LNG Import: " & theFile, False, False)
                Dim theKey As String, theSeek As String
                Dim theLine As String

                If (theLabels Is Nothing) Or (Len(theFile) <= 0) Then
                    logIt("Unable to import LNG data in null object: " & theFile, False, False)
                    Exit Try
                ElseIf (Not File.Exists(theFile)) Then
                    logIt("Unable to import without existing LNG file: " & theFile, False, False)
                    Exit Try
                End If

                Dim theArr() As String = Nothing

                theLine = Nothing : theKey = Nothing : theSeek = Nothing
                Dim theStream As Stream = File.OpenRead(theFile)
                myReader = New StreamReader(theStream, System.Text.Encoding.Default)
                myReader.BaseStream.Seek(0, SeekOrigin.Begin)

                Do While (myReader.Peek() > -1)
                    theLine = Trim(myReader.ReadLine())

                    If (Len(theLine) > 0 AndAlso theLine.Chars(0).ToString = ";") Then
                        Continue Do
                    ElseIf (Len(theLine) > 0 AndAlso theLine.Chars(0).ToString = "[") Then
                        theArr = Nothing
                        theKey = StrBefore(StrAfter(theLine, "["), "]")
                        If (Not theLabels.ContainsKey(theKey)) Then
                            theLabels.Add(theKey, New LabelClass(logActivity, Nothing))
                        End If
                        If (Not theLabels.ContainsKey(theKey)) Then
                            logIt("Unable to create new Class: " & theKey, False, False)
                            theKey = Nothing
                        End If
                    Else
                        theArr = Split(theLine, "=")
                        If (theKey <> Nothing) Then
                            If (theArr.Length > 1) Then
                                theSeek = Trim(theArr(0))

                                ' IsNumeric accepts forms such as "1.5", which CInt rounds, so
                                ' "1.5" is stored under id 2. A value out of Integer range throws,
                                ' which ends the import with False while keeping entries already
                                ' added.
                                If (IsNumeric(theSeek)) Then
                                    If (Not theLabels(theKey).theMessageList.ContainsKey(CInt(theSeek))) Then
                                        theLabels(theKey).theMessageList.Add(CInt(theSeek), theArr(1))
                                    ElseIf (replaceValues) Then
                                        theLabels(theKey).theMessageList.Item(CInt(theSeek)) = theArr(1)
                                    End If
                                Else
                                    ' A non-numeric key is dropped, and clearing theSeek stops the
                                    ' lines that follow it from being treated as its continuation.
                                    theSeek = Nothing
                                End If
                            Else
                                If (theSeek <> Nothing And Len(theArr(0)) > 0) Then
                                    ' The continuation target is the numeric id last read, looked
                                    ' up in the current section's message list.
                                    theLabels(theKey).theMessageList.Item(CInt(theSeek)) &= "[BR]" & theArr(0)
                                Else
                                    theSeek = Nothing
                                End If
                            End If
                        End If
                    End If
                Loop

                bReturn = True

            Catch ex As Exception
                addError(InfoLabel & "- importing LNG file operation failed: " & ex.Message & "|" & theFile, False, False)

            Finally
                If (myReader IsNot Nothing) Then
                    myReader.Close()
                    myReader = Nothing
                End If
                BusyMgnt.NotBusy(False)
            End Try

            Return bReturn
        End Function

        ' Delete one Form from a country's language
        '
        Public Function DeleteForm(ByVal theCountry As String, ByVal theForm As String) As Boolean
            ' Removes a form from both the XML store and the in-memory formList. Returns False if
            ' the country/form check fails or the XML delete fails.
            Dim bReturn As Boolean = False

            Try
                If (Not CheckCountryAndForm(theCountry, theForm, False, False)) Then
                    logIt("Unable to delete Form with the country: " & theCountry & "\" & theForm, False, False)
                    Exit Try
                End If

                ' Remove the label from the XML file
                If (_XmlData.isPathExist("/Root/" & theCountry & XmlGUI & theForm)) Then
                    ' The element is deleted from its parent "/Root/<country>" plus XmlGUI path. A
                    ' failure here exits before the in-memory removal, so the dictionary still
                    ' matches the XML.
                    If (Not _XmlData.DeleteElement("/Root/" & theCountry & XmlGUI, theForm)) Then
                        logIt("Unable to delete Form of Country from Xml file: " & theCountry & "\" & theForm, False, False)
                        Exit Try
                    End If
                End If

                ' Clean previously labels with the same Form
                _LabelsByCountry(theCountry).formList.Remove(theForm)
                bReturn = True

            Catch ex As Exception
                addError(InfoLabel & "- deleting country's Form operation failed: " & theCountry & "|" & ex.Message, False, False)
            End Try

            Return bReturn
        End Function

        ''' <summary>
        ''' Renames a form by copying its labels into the new form's entry and then deleting the old
        ''' form. Returns True once the copy succeeds.
        ''' </summary>
        Public Function ChangeWindowName(ByVal theCountry As String, ByVal oldForm As String, ByVal newForm As String) As Boolean
            Dim bReturn As Boolean = False

            Try
                ' Empty names fail silently, with no log entry.
                If (Len(oldForm) <= 0) Or (Len(newForm) <= 0) Then
                    Exit Try
                ElseIf (oldForm.ToUpper = newForm.ToUpper) Then
                    logIt("Unable to change old Form name with same Form name: " & oldForm & "\" & newForm, False, False)
                    Exit Try
                ElseIf (Not CheckCountryAndForm(theCountry, oldForm, False, False)) Then
                    logIt("Unable to change old Form name with the country: " & theCountry & "\" & oldForm, False, False)
                    Exit Try
                ElseIf (Not CheckCountryAndForm(theCountry, newForm, True, False)) Then
                    logIt("Unable to change new Form name with the country: " & theCountry & "\" & newForm, False, False)
                    Exit Try
                End If

                ' Change the label with the same Form by a new one
                If (_LabelsByCountry(theCountry).formList.ContainsKey(newForm)) Then
                    ' The new form must be present in formList. Clone is called on the old entry
                    ' with the new entry as its argument, and its Boolean result decides whether
                    ' the old form is removed.
                    If (_LabelsByCountry(theCountry).formList.Item(oldForm).Clone(_LabelsByCountry(theCountry).formList.Item(newForm))) Then
                        _LabelsByCountry(theCountry).formList.Item(oldForm).theMessageList.Clear()
                        ' DeleteForm's own result does not change bReturn, so True reports only
                        ' that the copy succeeded.
                        DeleteForm(theCountry, oldForm)
                        bReturn = True
                    Else
                        logIt("Unable to duplicate old Form to new Class: " & theCountry & "\" & oldForm & "\" & newForm, False, False)
                    End If
                Else
                    logIt("Unable to change old Form of Country from Xml file: " & theCountry & "\" & oldForm & "\" & newForm, False, False)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- deleting country's Form operation failed: " & theCountry & "|" & ex.Message, False, False)
            End Try

            Return bReturn
        End Function

        ' Set message from language
        '
        Public Function SetMessage(ByVal theId As Integer, ByVal theMessage As String,
                                   Optional ByVal countryName As String = Nothing, Optional ByVal updateIt As Boolean = False) As Boolean
            ' Stores message text under a positive id for a country, creating the country entry
            ' when missing. An existing id is overwritten only when updateIt is True. For example,
            ' SetMessage(7, "Save") with id 7 present and updateIt False returns True and leaves
            ' the old text.
            Dim bReturn As Boolean = False

            Try
                ' An empty or missing countryName falls back to _currentCountry, as in GetMessage,
                ' so text stored here is what GetMessage reads, including cross-reference text.
                Dim theCountry As String = CStr(IIf(Len(countryName) > 0, countryName, _currentCountry))
                Dim theLang As LabelLanguage = Nothing

                If (theId <= 0) Then
                    logIt("Unable to set message, id is null: " & theId, False, False)
                    Exit Try
                ElseIf (_LabelsByCountry Is Nothing) Then
                    _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
                    If (_LabelsByCountry Is Nothing) Then
                        logIt("Unable to create Label object", False, False)
                        Exit Try
                    End If
                End If

                If (Not _LabelsByCountry.ContainsKey(theCountry)) Then
                    _LabelsByCountry.Add(theCountry, New LabelLanguage(logActivity, Nothing))
                End If

                If (_LabelsByCountry.ContainsKey(theCountry)) Then
                    theLang = _LabelsByCountry(theCountry)
                    ' A country entry whose labelList is Nothing is not repaired here; the call
                    ' logs and returns False.
                    If (theLang.labelList IsNot Nothing) Then
                        If (Not theLang.labelList.ContainsKey(theId)) Then
                            theLang.labelList.Add(theId, theMessage)
                        ElseIf (updateIt) Then
                            theLang.labelList.Item(theId) = theMessage
                        End If
                        bReturn = True
                    Else
                        logIt("Unable to set message, message list is empty: " & theId, False, False)
                    End If
                Else
                    logIt("Unable to set message, language does not exist: " & theCountry, False, False)
                End If

            Catch ex As Exception
                addError(InfoLabel & "- adding message operation failed: " & theId & "|" & ex.Message, False, False)
            End Try

            Return bReturn
        End Function

        ' Set form title
        '
        Public Function SetFormTitle(ByVal formName As String, ByVal theTitle As String,
                                     Optional ByVal countryName As String = Nothing, Optional ByVal addIt As Boolean = False, Optional ByVal updateIt As Boolean = True) As Boolean
            ' Sets a form's title for a country. An empty title is always filled, and a non-empty
            ' one is replaced only when updateIt is True (the default). addIt is passed through to
            ' CheckCountryAndForm.
            Dim bReturn As Boolean = False

            Try
                Dim theCountry As String = CStr(IIf(Len(countryName) > 0, countryName, _currentCountry))

                ' The country/form check must pass before formList is indexed below. A missing
                ' form key would otherwise throw and be reported by the Catch.
                If (Not CheckCountryAndForm(theCountry, formName, addIt, False)) Then
                    logIt("Unable to set Form title: " & theTitle, False, False)
                    Exit Try
                End If

                Dim theLang As LabelControl = _LabelsByCountry(theCountry).formList.Item(formName)
                If (theLang IsNot Nothing) Then
                    ' With updateIt False, only forms that have no title yet receive theTitle, so
                    ' a repeated call cannot overwrite a title already set.
                    If (Len(theLang.labelTitle) <= 0) Then
                        theLang.labelTitle = theTitle
                    ElseIf (updateIt) Then
                        theLang.labelTitle = theTitle
                    End If
                    bReturn = True
                Else
                    logIt("Unable to set title, Form list is null: " & formName, False, False)
                End If

            Catch ex As Exception
                addError(InfoLabel & "- setting Form title operation failed: " & theTitle & ":" & formName & "|" & ex.Message, False, False)
            End Try

            Return bReturn
        End Function

    End Class

End Module
