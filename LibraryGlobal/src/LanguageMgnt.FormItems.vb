' Reads and writes localized text kept per country in _LabelsByCountry. For forms this covers a
' title, texts and tips keyed by control name, and messages keyed by a positive integer id; for
' classes it covers a title and id-keyed messages. Each method takes the country from its optional
' countryName argument or falls back to _currentCountry, must pass CheckCountryAndForm or
' CheckCountryAndClass, and only then indexes the country's formList or classList. Setters return
' a Boolean and take flags that go to the check as its third argument and that decide whether an
' existing entry is overwritten. Form getters can follow references through the over-message and
' cross-message helpers, and every exception is caught and reported through logIt or
' ErrorListMgnt.addError instead of being rethrown.
Imports System.Windows.Forms
Imports System.IO
Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

#Region "Properties"

#End Region

#Region "Form item management"
        ''' <summary>
        ''' Stores theMessage under theId in the form's message list for the chosen country. A new
        ''' id is always added. An existing id is overwritten only when updateIt is True, which is
        ''' the default. True is still returned when an existing text is kept because updateIt is
        ''' False. addForm is passed to CheckCountryAndForm as its third argument, and a False
        ''' result from that check ends the call with False.
        ''' </summary>
        Public Function SetFormMessage(ByVal formName As String, ByVal theId As Integer, ByVal theMessage As String,
                                       Optional ByVal countryName As String = Nothing, Optional ByVal addForm As Boolean = False,
                                       Optional updateIt As Boolean = True) As Boolean
            Dim countryCurrent As String
            SetFormMessage = False
            Try
                ' Len gives 0 for Nothing as well as for an empty string, so both fall back to
                ' _currentCountry. The same selection opens every method in this file.
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                ' Ids must be positive. 0 and negative ids are rejected before any lookup, so
                ' GetFormMessage also rejects them and they can never be stored.
                If theId <= 0 Then
                    logIt("Unable to set Form message, id is null: " & theId, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndForm(countryCurrent, formName, addForm, False) Then
                    logIt("Unable to set message id: " & theId, False, False)
                    Exit Function
                End If
                Dim theLabelControl As LabelControl
                ' The formList lookup happens only after the check above returned True for this
                ' country and form. The Nothing tests that follow cover an entry or list that
                ' exists but was never filled.
                theLabelControl = _LabelsByCountry(countryCurrent).formList(formName)
                If Not theLabelControl Is Nothing Then
                    If Not theLabelControl.theMessageList Is Nothing Then
                        If Not theLabelControl.theMessageList.ContainsKey(theId) Then
                            theLabelControl.theMessageList.Add(theId, theMessage)
                        ElseIf updateIt Then
                            theLabelControl.theMessageList(theId) = theMessage
                        End If
                        SetFormMessage = True
                    Else
                        logIt("Unable to set Form message, list is null: " & theId, False, False)
                    End If
                Else
                    logIt("Unable to set Form message, label list is null: " & formName, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- adding Form message operation failed: " & theId & ":" & formName & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Uses the same add-or-overwrite pattern as SetFormMessage, keyed by control name instead
        ''' of id. updateMsg defaults to False here, so a second call with a new text leaves the
        ''' first text in place unless the caller passes True. The call still returns True in that
        ''' case.
        ''' </summary>
        Public Function SetControlText(ByVal formName As String, ByVal controlName As String, ByVal theText As String,
                                       Optional ByVal countryName As String = Nothing, Optional ByVal addIt As Boolean = False,
                                       Optional updateMsg As Boolean = False) As Boolean
            Dim countryCurrent As String
            SetControlText = False
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                ' An empty or Nothing control name is rejected before the form check, because it
                ' cannot serve as a key in the control list.
                If Len(controlName) <= 0 Then
                    logIt("Unable to set text, control is null: " & formName, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndForm(countryCurrent, formName, addIt, False) Then
                    logIt("Unable to set control text: " & controlName, False, False)
                    Exit Function
                End If
                Dim theLabelControl As LabelControl
                theLabelControl = _LabelsByCountry(countryCurrent).formList(formName)
                If Not theLabelControl Is Nothing Then
                    If Not theLabelControl.theControlList Is Nothing Then
                        If Not theLabelControl.theControlList.ContainsKey(controlName) Then
                            theLabelControl.theControlList.Add(controlName, theText)
                        ElseIf updateMsg Then
                            theLabelControl.theControlList(controlName) = theText
                        End If
                        SetControlText = True
                    Else
                        logIt("Unable to set control text, list is null: " & controlName, False, False)
                    End If
                Else
                    logIt("Unable to set control text, label list is null: " & formName, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- adding control text operation failed: " & controlName & ":" & formName & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Maintains the form's tip list by control name, with three outcomes: an absent key is
        ''' added, even with an empty tip; an existing key with a non-empty tip is replaced only
        ''' when updateMsg is True; an existing key with an empty tip is removed. For example, if
        ''' the stored tip is "Save file", passing "" deletes it, passing "Save" with updateMsg
        ''' False keeps "Save file", and passing "Save" with updateMsg True replaces it. All three
        ''' outcomes return True.
        ''' </summary>
        Public Function SetControlTip(ByVal formName As String, ByVal controlName As String, ByVal theTip As String,
                                       Optional ByVal countryName As String = Nothing, Optional ByVal addIt As Boolean = False,
                                       Optional updateMsg As Boolean = False) As Boolean
            Dim countryCurrent As String
            SetControlTip = False
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If Len(controlName) <= 0 Then
                    logIt("Unable to set tip, control is null: " & formName, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndForm(countryCurrent, formName, addIt, False) Then
                    logIt("Unable to set control tip: " & controlName, False, False)
                    Exit Function
                End If
                Dim theLabelControl As LabelControl
                theLabelControl = _LabelsByCountry(countryCurrent).formList(formName)
                If Not theLabelControl Is Nothing Then
                    If Not theLabelControl.theTipList Is Nothing Then
                        If Not theLabelControl.theTipList.ContainsKey(controlName) Then
                            theLabelControl.theTipList.Add(controlName, theTip)
                        ElseIf Len(theTip) > 0 Then
                            If updateMsg Then theLabelControl.theTipList(controlName) = theTip
                        Else
                            ' An empty tip for an existing control removes the entry regardless of
                            ' updateMsg. GetControlTip then treats the control as having no tip of
                            ' its own.
                            theLabelControl.theTipList.Remove(controlName)
                        End If
                        SetControlTip = True
                    Else
                        logIt("Unable to set control tip, list is null: " & controlName, False, False)
                    End If
                Else
                    logIt("Unable to set control tip, label list is null: " & formName, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- adding control tip operation failed: " & controlName & ":" & formName & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Returns the form's TITLE for the chosen country, or Nothing when the check fails or an
        ''' exception is caught. False is passed as the add flag, so reading never goes through the
        ''' adding path of the check.
        ''' </summary>
        Public Function GetFormTitle(ByVal formName As String,
                                     Optional ByVal countryName As String = Nothing) As String
            Dim countryCurrent As String
            GetFormTitle = Nothing
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If Not CheckCountryAndForm(countryCurrent, formName, False, False) Then
                    logIt("Unable to get title: " & formName, False, False)
                    Exit Function
                End If
                Dim theLabelControl As LabelControl
                theLabelControl = _LabelsByCountry(countryCurrent).formList(formName)
                If Not theLabelControl Is Nothing Then
                    GetFormTitle = theLabelControl.TITLE
                    ' When CheckOverMessage accepts the stored title, the title is replaced by a
                    ' message fetched with GetMessage. The id comes from GetOverMessage's string,
                    ' converted by Val and CInt. For example, "12" gives id 12, and a string with
                    ' no leading digits gives 0.
                    If CheckOverMessage(GetFormTitle) Then
                        GetFormTitle = GetMessage(CInt(Val(GetOverMessage(GetFormTitle))), countryName, False)
                    End If
                Else
                    logIt("Unable to get title, Form list is null: " & formName, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- getting form title operation failed: " & formName & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Looks up a control's text for the chosen country. It returns unkownValue whenever no
        ''' text can be produced, so callers compare against that value rather than Nothing.
        ''' </summary>
        Public Function GetControlText(ByVal formName As String, ByVal controlName As String,
                                       Optional ByVal countryName As String = Nothing) As String
            Dim countryCurrent As String
            GetControlText = unkownValue
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If Len(controlName) <= 0 Then
                    logIt("Unable to get control text, control name is empty: " & formName, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndForm(countryCurrent, formName, False, False) Then
                    logIt("Unable to get control text: " & controlName, False, False)
                    Exit Function
                End If
                Dim theLabelControl As LabelControl
                theLabelControl = _LabelsByCountry(countryCurrent).formList(formName)
                If Not theLabelControl Is Nothing Then
                    If Not theLabelControl.theControlList Is Nothing Then
                        ' When the control has no stored text, the control name itself is tested
                        ' as a reference to a message. The miss is logged, and unkownValue kept,
                        ' only when that test also fails.
                        If Not theLabelControl.theControlList.ContainsKey(controlName) Then
                            If CheckOverMessage(controlName) Then
                                GetControlText = GetMessage(CInt(Val(GetOverMessage(controlName))), countryName, False)
                            Else
                                logIt("Unknow Text control: " & controlName, False, False)
                            End If
                        Else
                            GetControlText = theLabelControl.theControlList(controlName)
                            ' A stored text accepted by CheckCrossMessage names another control in
                            ' the same form. That control's text is fetched recursively with the
                            ' same country argument. A chain where A points to B and B points to C
                            ' therefore returns C's text.
                            If CheckCrossMessage(GetControlText) Then
                                GetControlText = GetControlText(formName, GetCrossMessage(GetControlText), countryName)
                            End If
                        End If
                    Else
                        ' In the getters, a missing list or form entry is reported as an error
                        ' through ErrorListMgnt. The setters only write such cases to logIt.
                        ErrorListMgnt.addError(InfoLabel & "- control list Form is empty: " & controlName & "|" & formName, False, False)
                    End If
                Else
                    ErrorListMgnt.addError(InfoLabel & "- label-text Form is empty: " & controlName & "|" & formName, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- get control text: " & formName & ":" & controlName & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Works like GetControlText but reads the tip list. A control with no tip and no
        ''' over-message reference returns unkownValue without any log entry, so an absent tip stays
        ''' quiet.
        ''' </summary>
        Public Function GetControlTip(ByVal formName As String, ByVal controlName As String,
                                        Optional ByVal countryName As String = Nothing) As String
            Dim countryCurrent As String
            GetControlTip = unkownValue
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If Len(controlName) <= 0 Then
                    logIt("Unable to get control text, control name is empty: " & formName, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndForm(countryCurrent, formName, False, False) Then
                    logIt("Unable to get control text: " & controlName, False, False)
                    Exit Function
                End If
                Dim theLabelControl As LabelControl
                theLabelControl = _LabelsByCountry(countryCurrent).formList(formName)
                If Not theLabelControl Is Nothing Then
                    If Not theLabelControl.theTipList Is Nothing Then
                        ' This branch is reached both for controls that never had a tip and for
                        ' tips removed by SetControlTip with an empty string.
                        If Not theLabelControl.theTipList.ContainsKey(controlName) Then
                            If CheckOverMessage(controlName) Then
                                GetControlTip = GetMessage(CInt(Val(GetOverMessage(controlName))), countryName, False)
                            End If
                        Else
                            GetControlTip = theLabelControl.theTipList(controlName)
                            If CheckCrossMessage(GetControlTip) Then
                                GetControlTip = GetControlTip(formName, GetCrossMessage(GetControlTip), countryName)
                            End If
                        End If
                    Else
                        ErrorListMgnt.addError(InfoLabel & "- tip list Form is empty: " & controlName & "|" & formName, False, False)
                    End If
                Else
                    ErrorListMgnt.addError(InfoLabel & "- label-tip Form is empty: " & controlName & "|" & formName, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- getting control tip value operation failed: " & formName & ":" & controlName & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Fetches a form message by positive id for the chosen country, returning unkownValue on
        ''' any miss. The int id is turned into a string with ToString so it can go through the same
        ''' over-message helpers that take control names.
        ''' </summary>
        Public Function GetFormMessage(ByVal formName As String, ByVal idName As Integer,
                                       Optional ByVal countryName As String = Nothing) As String
            Dim countryCurrent As String
            GetFormMessage = unkownValue
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If idName <= 0 Then
                    logIt("Unable to get message form, id name is null: " & formName, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndForm(countryCurrent, formName, False, False) Then
                    logIt("Unable to get message form: " & idName & "-" & formName, False, False)
                    Exit Function
                End If
                Dim theLabelControl As LabelControl
                theLabelControl = _LabelsByCountry(countryCurrent).formList(formName)
                If Not theLabelControl Is Nothing Then
                    If Not theLabelControl.theMessageList Is Nothing Then
                        If Not theLabelControl.theMessageList.ContainsKey(idName) Then
                            ' An id missing from the form's list is resolved only through the
                            ' over-message reference. Without one, unkownValue is returned and
                            ' nothing is logged.
                            If CheckOverMessage(idName.ToString) Then
                                GetFormMessage = GetMessage(CInt(Val(GetOverMessage(idName.ToString))), countryName, False)
                            End If
                        Else
                            GetFormMessage = theLabelControl.theMessageList(idName)
                            If CheckCrossMessage(GetFormMessage) Then
                                ' A cross-referenced message points to another id of the same
                                ' form. GetCrossMessage's string is converted with Val and CInt,
                                ' so "7" looks up id 7 recursively. A non-numeric reference yields
                                ' 0, which the id check at the top of the recursive call rejects,
                                ' and unkownValue is returned.
                                GetFormMessage = GetFormMessage(formName, CInt(Val(GetCrossMessage(GetFormMessage))), countryName)
                            End If
                        End If
                    Else
                        ErrorListMgnt.addError(InfoLabel & "- message list Form is empty: " & idName & "|" & formName, False, False)
                    End If
                Else
                    ErrorListMgnt.addError(InfoLabel & "- label-message Form is empty: " & idName & "|" & formName, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- getting message form value operation failed: " & formName & ":" & idName & "|" & ex.Message, False, False)
            End Try
        End Function

#End Region

#Region "Class item management"
        ''' <summary>
        ''' Removes a class of one country from both the XML store and the in-memory classList. The
        ''' class must already pass CheckCountryAndClass with the add flag False.
        ''' </summary>
        Public Function DeleteClass(ByVal theCountry As String, ByVal theClass As String) As Boolean
            DeleteClass = False
            Try
                If Not CheckCountryAndClass(theCountry, theClass, False, False) Then
                    logIt("Unable to delete Class with the country: " & theCountry & "\" & theClass, False, False)
                    Exit Function
                End If
                ' The XML element is deleted only when its path exists. If that deletion fails,
                ' the call returns before classList is touched, so memory and file stay consistent
                ' with each other.
                If _XmlData.isPathExist("/Root/" & theCountry & XmlGUI & theClass) Then
                    If Not _XmlData.DeleteElement("/Root/" & theCountry & XmlGUI, theClass) Then
                        logIt("Unable to delete Class of Country from Xml file: " & theCountry & "\" & theClass, False, False)
                        Exit Function
                    End If
                End If

                ' The in-memory entry is removed even when no XML element existed, so a class
                ' added in memory but never written can still be deleted.
                _LabelsByCountry(theCountry).classList.Remove(theClass)

                DeleteClass = True
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- deleting country's Class operation failed: " & theCountry & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Renames a class within one country. The old class's content is cloned into the new
        ''' class, the old message list is cleared, and the old class is deleted. True is returned
        ''' once the clone succeeds and DeleteClass has been called.
        ''' </summary>
        Public Function ChangeClassName(ByVal theCountry As String, ByVal oldClass As String, ByVal newClass As String) As Boolean
            ChangeClassName = False
            Try
                ' The names are compared case-insensitively, so a rename of "Menu" to "MENU" is
                ' refused as the same name.
                If oldClass.ToUpper = newClass.ToUpper Then
                    logIt("Unable to change old Class name with same Class name: " & oldClass & "\" & newClass, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndClass(theCountry, oldClass, False, False) Then
                    logIt("Unable to change old Class name with the country: " & theCountry & "\" & oldClass, False, False)
                    Exit Function
                End If
                ' The new name goes through the check with the add flag True, while the old name
                ' used False. The old class must exist, but the new one may be created by this
                ' step.
                If Not CheckCountryAndClass(theCountry, newClass, True, False) Then
                    logIt("Unable to change new Class name with the country: " & theCountry & "\" & newClass, False, False)
                    Exit Function
                End If
                ' The rename continues only if the new class is actually present in classList
                ' after the check. Otherwise it logs and returns False without touching the old
                ' class.
                If _LabelsByCountry(theCountry).classList.ContainsKey(newClass) Then
                    ' Clone is called on the old class with the new class as its argument, and its
                    ' Boolean result gates the rest of the rename.
                    If _LabelsByCountry(theCountry).classList(oldClass).Clone(_LabelsByCountry(theCountry).classList(newClass)) Then
                        ' The old class's message list is emptied after the clone succeeds and
                        ' before DeleteClass runs. The deletion therefore acts on a class with no
                        ' messages.
                        _LabelsByCountry(theCountry).classList(oldClass).theMessageList.Clear()
                        DeleteClass(theCountry, oldClass)
                        ChangeClassName = True
                    Else
                        logIt("Unable to duplicate old Class to new Class: " & theCountry & "\" & oldClass & "\" & newClass, False, False)
                    End If
                Else
                    logIt("Unable to change old Class of Country from Xml file: " & theCountry & "\" & oldClass & "\" & newClass, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- deleting country's Class operation failed: " & theCountry & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Sets a class's title for the chosen country. updateMsg defaults to True here, unlike
        ''' SetControlText and SetControlTip. With updateMsg False the title is left unchanged, yet
        ''' True is returned as long as the class exists.
        ''' </summary>
        Public Function SetClassTitle(ByVal className As String, ByVal theTitle As String,
                                       Optional ByVal countryName As String = Nothing, Optional ByVal addIt As Boolean = False,
                                       Optional updateMsg As Boolean = True) As Boolean
            Dim countryCurrent As String
            SetClassTitle = False
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If Not CheckCountryAndClass(countryCurrent, className, addIt, False) Then
                    logIt("Unable to set Class title: " & theTitle, False, False)
                    Exit Function
                End If
                Dim theLabelClass As LabelClass
                theLabelClass = _LabelsByCountry(countryCurrent).classList(className)
                If Not theLabelClass Is Nothing Then
                    If updateMsg Then theLabelClass.Title = theTitle
                    SetClassTitle = True
                Else
                    logIt("Unable to set title, Class list is null: " & className, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- setting Class title operation failed: " & theTitle & ":" & className & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Stores a class message by positive id, following the same rules as SetFormMessage. A new
        ''' id is always added, an existing one is overwritten only when updateIt is True (the
        ''' default), and addClass goes to CheckCountryAndClass as the add flag.
        ''' </summary>
        Public Function SetClassMessage(ByVal className As String, ByVal theId As Integer, ByVal theMessage As String,
                                       Optional ByVal countryName As String = Nothing, Optional ByVal addClass As Boolean = False,
                                       Optional updateIt As Boolean = True) As Boolean
            Dim countryCurrent As String
            SetClassMessage = False
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If theId <= 0 Then
                    logIt("Unable to set Class message, id is null: " & theId, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndClass(countryCurrent, className, addClass, False) Then
                    logIt("Unable to set Class message id: " & theId, False, False)
                    Exit Function
                End If
                Dim theLabelClass As LabelClass
                theLabelClass = _LabelsByCountry(countryCurrent).classList(className)
                If Not theLabelClass Is Nothing Then
                    If Not theLabelClass.theMessageList Is Nothing Then
                        If Not theLabelClass.theMessageList.ContainsKey(theId) Then
                            theLabelClass.theMessageList.Add(theId, theMessage)
                        ElseIf updateIt Then
                            theLabelClass.theMessageList(theId) = theMessage
                        End If
                        SetClassMessage = True
                    Else
                        logIt("Unable to set Class message, list is null: " & theId, False, False)
                    End If
                Else
                    logIt("Unable to set Class message, label list is null: " & className, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- adding Class message operation failed: " & theId & ":" & className & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Returns the class title exactly as stored, with no over-message resolution, unlike
        ''' GetFormTitle. It returns Nothing when the check fails or an exception is caught.
        ''' </summary>
        Public Function GetClassTitle(ByVal className As String,
                                     Optional ByVal countryName As String = Nothing) As String
            Dim countryCurrent As String
            GetClassTitle = Nothing
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If Not CheckCountryAndClass(countryCurrent, className, False, False) Then
                    logIt("Unable to get Class title: " & className, False, False)
                    Exit Function
                End If
                Dim theLabelClass As LabelClass
                theLabelClass = _LabelsByCountry(countryCurrent).classList(className)
                If Not theLabelClass Is Nothing Then
                    GetClassTitle = theLabelClass.Title
                Else
                    logIt("Unable to get title, Class list is null: " & className, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- getting Class title operation failed: " & className & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Fetches a class message by positive id and returns unkownValue when the id is absent.
        ''' Unlike GetFormMessage, it follows no over-message or cross-message references, so the
        ''' stored string is returned verbatim.
        ''' </summary>
        Public Function GetClassMessage(ByVal className As String, ByVal idName As Integer,
                                       Optional ByVal countryName As String = Nothing) As String
            Dim countryCurrent As String
            GetClassMessage = unkownValue
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If idName <= 0 Then
                    logIt("Unable to get message Class, id name is null: " & className, False, False)
                    Exit Function
                End If
                If Not CheckCountryAndClass(countryCurrent, className, False, False) Then
                    logIt("Unable to get Class's message: " & idName & "-" & className, False, False)
                    Exit Function
                End If
                Dim theLabelClass As LabelClass
                theLabelClass = _LabelsByCountry(countryCurrent).classList(className)
                If Not theLabelClass Is Nothing Then
                    If Not theLabelClass.theMessageList Is Nothing Then
                        ' A missing id goes to logIt, while a missing list or class entry goes to
                        ' ErrorListMgnt. Only the latter is treated as a structural error.
                        If Not theLabelClass.theMessageList.ContainsKey(idName) Then
                            logIt("Unknow message Form: " & idName, False, False)
                        Else
                            GetClassMessage = theLabelClass.theMessageList(idName)
                        End If
                    Else
                        ErrorListMgnt.addError(InfoLabel & "- message list Class is empty: " & idName & "|" & className, False, False)
                    End If
                Else
                    ErrorListMgnt.addError(InfoLabel & "- label-message Class is empty: " & idName & "|" & className, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- get message Class: " & className & ":" & idName & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Returns the number of messages stored for a class in the chosen country. A result of 0
        ''' means either an empty list or a failed check or lookup; the return value alone cannot
        ''' tell these apart.
        ''' </summary>
        Public Function GetClassMessageCount(ByVal className As String,
                                             Optional ByVal countryName As String = Nothing) As Integer
            Dim countryCurrent As String
            GetClassMessageCount = 0
            Try
                countryCurrent = IIf(Len(countryName) > 0, countryName, _currentCountry)
                If Not CheckCountryAndClass(countryCurrent, className, False, False) Then
                    logIt("Unable to get Class's max count: " & countryCurrent & "-" & className, False, False)
                    Exit Function
                End If
                Dim theLabelClass As LabelClass
                theLabelClass = _LabelsByCountry(countryCurrent).classList(className)
                If Not theLabelClass Is Nothing Then
                    If Not theLabelClass.theMessageList Is Nothing Then
                        GetClassMessageCount = theLabelClass.theMessageList.Count
                    Else
                        ErrorListMgnt.addError(InfoLabel & "- message list Class is empty: " & countryCurrent & "|" & className, False, False)
                    End If
                Else
                    ErrorListMgnt.addError(InfoLabel & "- label-message Class is empty: " & countryCurrent & "|" & className, False, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- get count Class: " & className & "|" & ex.Message, False, False)
            End Try
        End Function
#End Region

#Region "Properties for other module"
        ''' <summary>
        ''' Declared WithEvents so that methods of this class can bind to the worker's events with
        ''' Handles clauses. Nothing in this file starts or handles it.
        ''' </summary>
        Private WithEvents LoadFromFileBackWorker As System.ComponentModel.BackgroundWorker
#End Region

    End Class

End Module
