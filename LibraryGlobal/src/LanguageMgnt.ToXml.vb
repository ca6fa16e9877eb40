' Serializes the in-memory language label store into an XML document, with one subtree per country
' under /Root. InitToXML writes root metadata onto the class's own _XmlData and then calls
' InitCountryToXML for each country key. InitCountryToXML writes the country's label, information
' text and message labels, then each form's control, tip and message lists, then each class's
' message list, adding Count, created and changed attributes along the way. The target XML
' object's automatic loading and saving flags are turned off during the write and restored in
' Finally. An optional busy dialog receives "country>name" progress text, and failures are
' recorded in ErrorListMgnt instead of being thrown.
Imports LogEventManagement
Imports XmlDataMgnt

Partial Public Module LanguageMgnt
#Region "country label definition for database or interface"
    Partial Public Class Language
        Inherits ClassLogIt
        Implements System.IDisposable

        ''' <summary>
        ''' Returns True only when every step completes without an exception. theFormName limits
        ''' which forms are written but not which classes are, and a Nothing or empty form name
        ''' writes every form.
        ''' </summary>
        Public Function InitCountryToXML(ByVal countryName As String, ByRef theXml As XmlMgnt, Optional ByVal theFormName As String = Nothing, Optional ByVal setBusyDialog As Boolean = False) As Boolean
            Dim bSuccess As Boolean = False
            ' The flags are captured before the Try so Finally can restore them. When theXml is
            ' Nothing both are False and Finally skips the restore.
            Dim AutoFileLoading As Boolean = theXml IsNot Nothing AndAlso theXml.AutoFileLoading
            Dim AutoFileSaving As Boolean = theXml IsNot Nothing AndAlso theXml.AutoFileSaving
            Try
                Dim controlKey As String
                Dim messageKey As Integer
                Dim iElementPath As String
                Dim wordPath As String
                Dim theLabelClass As LabelClass
                Dim theLabelControl As LabelControl
                Dim countLabel As Integer
                Dim theFormNameHandle As String
                ' Exit Try leaves bSuccess False, and the Finally block still runs.
                If Not CheckCountry(countryName) Then
                    ErrorListMgnt.addError(InfoLabel & "- unable to init to Xml, country is null: " & theFormName & "|Init Country to Xml.")
                    Exit Try
                End If
                If theXml Is Nothing Then
                    ErrorListMgnt.addError(InfoLabel & "- unable to init country to empty Xml object: " & theFormName & "|" & countryName)
                    Exit Try
                End If
                theLabelControl = Nothing
                iElementPath = Nothing
                theLabelClass = Nothing
                wordPath = Nothing
                controlKey = Nothing
                messageKey = 0
                countLabel = 0
                ' Every SetAttribute, SetElementValue and DeleteElement call below runs with
                ' automatic file loading and saving off, whatever the caller had set.
                theXml.AutoFileLoading = False
                theXml.AutoFileSaving = False

                ' For example, countryName "English" gives the base path "/Root/English", which
                ' the form and class paths below extend.
                iElementPath = "/Root/" & countryName
                ' The country label and its information text are written only when their text is
                ' non-empty. The created and changed attributes are always written.
                If Len(Me._LabelsByCountry(countryName)(True)) > 0 Then
                    theXml.SetElementValue(iElementPath, Me._LabelsByCountry(countryName)(True), True)
                End If
                If Len(Me._LabelsByCountry(countryName).Information(True)) > 0 Then
                    theXml.SetElementValue(iElementPath & XmlInformation, Me._LabelsByCountry(countryName).Information(True), True)
                End If

                theXml.SetAttribute(iElementPath, "created", Me._LabelsByCountry(countryName).Created.ToString())
                theXml.SetAttribute(iElementPath, "changed", Me._LabelsByCountry(countryName).Changed.ToString())

                ' write country label list
                If Not Me._LabelsByCountry(countryName).labelList Is Nothing Then
                    ' The Count and changed attributes on the message node appear only for a
                    ' non-empty list. An empty list still goes through the For Each harmlessly and
                    ' adds nothing to countLabel.
                    If Me._LabelsByCountry(countryName).labelList.Count > 0 Then
                        countLabel += Me._LabelsByCountry(countryName).labelList.Count
                        theXml.SetAttribute(iElementPath & XmlMessage, "Count", CType(Me._LabelsByCountry(countryName).labelList.Count, Integer).ToString())
                        theXml.SetAttribute(iElementPath & XmlMessage, "changed", CType(Me.LabelsChanged(countryName), Date).ToString())
                    End If
                    ' Each integer key becomes part of an element name; for example, key 3 under
                    ' English writes "/Root/English/Message/Label3".
                    For Each messageKey In Me._LabelsByCountry(countryName).labelList.Keys
                        theXml.SetElementValue(iElementPath & "/Message/Label" & CType(messageKey, String), Me._LabelsByCountry(countryName).labelList(messageKey), True)
                    Next
                End If

                ' The GUI Count attribute counts every form in formList, including forms skipped
                ' below by the name filter or by a Nothing entry.
                If Not Me._LabelsByCountry(countryName).formList Is Nothing Then
                    iElementPath = "/Root/" & countryName & XmlGUI
                    theXml.SetAttribute(iElementPath, "Count", CType(Me._LabelsByCountry(countryName).formList.Count, Integer).ToString())
                    For Each theFormNameHandle In Me._LabelsByCountry(countryName).formList.Keys
                        ' Len(Nothing) is 0, so without a form name no form is skipped. With one,
                        ' only the form whose key matches it exactly is written.
                        If Len(theFormName) > 0 AndAlso theFormNameHandle <> theFormName Then
                            Continue For
                        End If
                        Try
                            ' Both operands of And are always evaluated. If the progress callback
                            ' fails, the error is logged and serialization continues, so a dialog
                            ' problem never aborts the write. The text sent looks like
                            ' "English>FormMain".
                            If theBusyDialog IsNot Nothing And setBusyDialog Then
                                theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {countryName & ">" & theFormNameHandle})
                            End If
                        Catch ex As System.Exception
                            ErrorListMgnt.addError("Invoking background language DB Form initializing operation failed: " &
                                                       theFormNameHandle & "|" & ex.Message)
                        End Try
                        theLabelControl = Me._LabelsByCountry(countryName).formList(theFormNameHandle)
                        ' A Nothing entry is logged and skipped, so that form gets no element and
                        ' adds nothing to countLabel.
                        If theLabelControl Is Nothing Then
                            logIt("Controls list is empty, Form: " & theFormNameHandle)
                            Continue For
                        End If
                        iElementPath = "/Root/" & countryName & XmlGUI & theFormNameHandle

                        ' write form label  
                        theXml.SetAttribute(iElementPath, "Title", theLabelControl.Title(True))
                        ' The form's Count is the total of its three lists; for example, 5
                        ' controls, 2 tips and 3 messages give "10".
                        theXml.SetAttribute(iElementPath, "Count", CType(theLabelControl.theControlList.Count + theLabelControl.theTipList.Count + theLabelControl.theMessageList.Count, Integer).ToString())
                        theXml.SetAttribute(iElementPath, "created", theLabelControl.Created.ToString())
                        theXml.SetAttribute(iElementPath, "changed", theLabelControl.Changed.ToString())

                        ' ============================================================================================
                        '' write label Control list

                        theXml.DeleteElement(iElementPath, XmlControl.Replace("/", ""))
                        ' The control child, whose name is XmlControl with its slashes stripped,
                        ' was deleted just above before its entries are written again from
                        ' theControlList. Count and changed are added only when the list is
                        ' non-empty.
                        If theLabelControl.theControlList.Count > 0 Then
                            theXml.SetAttribute(iElementPath & XmlControl, "Count", CType(theLabelControl.theControlList.Count, Integer).ToString())
                            theXml.SetAttribute(iElementPath & XmlControl, "changed", CType(theLabelControl.theControlListChanged, Date).ToString())
                        End If
                        ' The running total grows by the list size even when it is zero. It later
                        ' becomes the country's Count attribute.
                        countLabel += theLabelControl.theControlList.Count
                        For Each controlKey In theLabelControl.theControlList.Keys
                            ' Each control key is appended directly to the path, so a key such as
                            ' "btnOk" writes iElementPath & XmlControl & "btnOk".
                            theXml.SetElementValue(iElementPath & XmlControl & controlKey, theLabelControl.theControlList.Item(controlKey), True)
                        Next

                        ' ============================================================================================
                        '' write label Tip list
                        theXml.DeleteElement(iElementPath, XmlTip.Replace("/", ""))
                        ' Tips follow the same delete, attribute and write pattern as controls,
                        ' under the XmlTip child.
                        If theLabelControl.theTipList.Count > 0 Then
                            theXml.SetAttribute(iElementPath & XmlTip, "Count", CType(theLabelControl.theTipList.Count, Integer).ToString())
                            theXml.SetAttribute(iElementPath & XmlTip, "changed", CType(theLabelControl.theTipListChanged, Date).ToString())
                        End If
                        countLabel += theLabelControl.theTipList.Count
                        For Each controlKey In theLabelControl.theTipList.Keys
                            theXml.SetElementValue(iElementPath & XmlTip & controlKey, theLabelControl.theTipList.Item(controlKey), True)
                        Next

                        ' ============================================================================================
                        '' write form messageList
                        theXml.DeleteElement(iElementPath, XmlMessage.Replace("/", ""))
                        ' Form messages follow the same pattern. Their element names are built
                        ' from the literal "/Message/Label" plus the integer key, under the form's
                        ' path.
                        If theLabelControl.theMessageList.Count > 0 Then
                            theXml.SetAttribute(iElementPath & XmlMessage, "Count", CType(theLabelControl.theMessageList.Count, Integer).ToString())
                            theXml.SetAttribute(iElementPath & XmlMessage, "changed", CType(theLabelControl.theMessageListChanged, Date).ToString())
                        End If
                        countLabel += theLabelControl.theMessageList.Count
                        For Each messageKey In theLabelControl.theMessageList.Keys
                            theXml.SetElementValue(iElementPath & "/Message/Label" & CType(messageKey, String), theLabelControl.theMessageList.Item(messageKey), True)
                        Next
                    Next
                End If
                ' Classes ignore theFormName, so every entry in classList is written and counted,
                ' whatever form filter was given.
                If Not Me._LabelsByCountry(countryName).classList Is Nothing Then
                    For Each theFormNameHandle In Me._LabelsByCountry(countryName).classList.Keys
                        Try
                            If theBusyDialog IsNot Nothing And setBusyDialog Then
                                theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {countryName & ">" & theFormNameHandle})
                            End If
                        Catch ex As System.Exception
                            ErrorListMgnt.addError("Invoking background language DB Class initializing operation failed: " &
                                                       theFormNameHandle & "|" & ex.Message)
                        End Try
                        theLabelClass = Me._LabelsByCountry(countryName).classList(theFormNameHandle)
                        If theLabelClass Is Nothing Then
                            logIt("list is empty, Class: " & theFormNameHandle)
                            Continue For
                        End If
                        ' Class subtrees use the XmlCLASS segment in place of XmlGUI, so they sit
                        ' beside the form subtrees under the same country.
                        wordPath = "/Root/" & countryName & XmlCLASS & theFormNameHandle

                        ' write class title
                        theXml.SetAttribute(wordPath, "Title", theLabelClass.Title(True))
                        theXml.SetAttribute(wordPath, "created", theLabelClass.Created.ToString())
                        theXml.SetAttribute(wordPath, "changed", theLabelClass.Changed.ToString())

                        ' ============================================================================================
                        '' write class messageList
                        theXml.DeleteElement(wordPath, XmlMessage.Replace("/", ""))
                        If theLabelClass.theMessageList.Count > 0 Then
                            ' For classes, Count goes on the class element itself, while changed
                            ' goes on its message child.
                            theXml.SetAttribute(wordPath, "Count", CType(theLabelClass.theMessageList.Count, Integer).ToString())
                            theXml.SetAttribute(wordPath & XmlMessage, "changed", CType(theLabelClass.theMessageListChanged, Date).ToString())
                        End If
                        ' Only class messages count toward the total, since a class has no control
                        ' or tip lists here.
                        countLabel += theLabelClass.theMessageList.Count
                        For Each messageKey In theLabelClass.theMessageList.Keys
                            theXml.SetElementValue(wordPath & "/Message/Label" & CType(messageKey, String), theLabelClass.theMessageList.Item(messageKey), True)
                        Next
                    Next
                End If

                ' The country Count sums the country labels with every written form and class
                ' list. For example, 4 country labels, one form totalling 10 and one class with 3
                ' messages give "17".
                theXml.SetAttribute("/Root/" & countryName, "Count", countLabel.ToString())
                ' This is reached only when nothing above threw. The early Exit Try paths skip it.
                bSuccess = True

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- writing country list to xml operation failed.|" & ex.Message)
            Finally
                ' The caller's original flags are restored even after an exception, provided the
                ' XML object exists.
                If theXml IsNot Nothing Then
                    theXml.AutoFileLoading = AutoFileLoading
                    theXml.AutoFileSaving = AutoFileSaving
                End If
            End Try
            Return bSuccess
        End Function

        ''' <summary>
        ''' Writes into this instance's _XmlData rather than into a caller-supplied object, and
        ''' forwards the form filter and busy-dialog flag to each country.
        ''' </summary>
        Public Function InitToXML(Optional ByVal theFormName As String = Nothing, Optional ByVal setBusyDialog As Boolean = False) As Boolean
            Dim bSuccess As Boolean = False
            Try
                If _LabelsByCountry Is Nothing Then
                    ErrorListMgnt.addError(InfoLabel & "- unable to write labels, list is empty.|Init to Xml")
                    Exit Try
                End If
                If _LabelsByCountry.Count < 0 Then
                    logIt("Unable to write labels, there is no country")
                    Exit Try
                End If

                ' write the language info 
                Me._XmlData.SetAttribute("/Root/", "created", Created.ToString())
                ' The root-level created, changed, major and minor attributes are written before
                ' any country subtree.
                Me._XmlData.SetAttribute("/Root/", "changed", Changed.ToString())
                Me._XmlData.SetAttribute("/Root/", "major", Major.ToString())
                Me._XmlData.SetAttribute("/Root/", "minor", Minor.ToString())
                Dim countryName As String
                ' The Boolean returned by InitCountryToXML is not checked, so bSuccess becomes
                ' True even if a single country fails. That country's failure appears only in
                ' ErrorListMgnt.
                For Each countryName In _LabelsByCountry.Keys
                    InitCountryToXML(countryName, Me._XmlData, theFormName, setBusyDialog)
                Next
                bSuccess = True

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- to xml writing operation failed.|" & ex.Message)
            Finally
                Try
                    If theBusyDialog IsNot Nothing And setBusyDialog Then
                        ' Sending an empty string marks the end of the progress sequence. Because
                        ' this runs in Finally, it is sent after a failure too, and a failing
                        ' callback is logged rather than thrown.
                        theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {""})
                    End If
                Catch ex As System.Exception
                    logIt("Invoking background language DB ending operation failed." & vbCrLf & ex.Message)
                End Try
            End Try
            Return bSuccess
        End Function


    End Class
#End Region

End Module
