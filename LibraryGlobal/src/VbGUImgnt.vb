''' <summary>
''' Helpers for Windows Forms controls. They look up, add and remove combo box items ignoring case,
''' copy combo contents to and from a VB Collection, find an ImageList key by partial match, and
''' check key presses for numeric text boxes. Most combo helpers have a ComboBox and a
''' ToolStripComboBox overload with the same logic, but the two ComboBoxCheckValue overloads differ
''' on empty lists and on the result after adding. Every function catches its own exceptions,
''' reports them to addError and returns whatever result it held at that point.
''' </summary>
Public Module VbGUImgnt
    Const InfoLabel As String = "VbGUImgnt"

    Public Enum displayDialogType
        Deleting = -1
        Changing = 0
        Adding = 1
        Viewing = 2
        Duplicating = 3
    End Enum

    ''' <summary>
    ''' Returns the first ImageList key, in key order, for which StrIn succeeds on the upper-cased
    ''' key and the upper-cased theImageKey, so case does not matter. When startKey is given,
    ''' scanning starts at the key equal to it, that key included; if no key equals startKey,
    ''' nothing is searched. Nothing is returned when the list is Nothing, theImageKey is empty or
    ''' no key matches.
    ''' </summary>
    Public Function GetFirstSimilarImage(ByVal theList As ImageList, ByVal theImageKey As String, Optional ByVal startKey As String = "") As String
        Dim targetKey As String = Nothing
        Dim toUse As Boolean
        Dim curStr As String

        Try
            If theList Is Nothing Then
            ElseIf Len(theImageKey) <= 0 Then
            Else
                toUse = True
                If Len(startKey) > 0 Then toUse = False
                For Each curStr In theList.Images.Keys
                    ' Once toUse turns True it stays True for the rest of the scan.
                    If Len(startKey) > 0 And curStr = startKey Then toUse = True
                    If toUse Then
                        If StrIn(curStr.ToUpper, theImageKey.ToUpper, False) Then
                            targetKey = curStr
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            addError("VbGUImgnt- searching image operation failed.|" & ex.Message, False, False)
        End Try

        Return targetKey
    End Function

    ''' <summary>
    ''' Looks for theValue by comparing each item's ToString text in upper case, and selects the
    ''' first match when selectIt is set. With addIt, a missing value is appended and selected, yet
    ''' the result stays False, so True here means the value was already present. An empty or
    ''' Nothing list returns False without adding anything.
    ''' </summary>
    Public Function ComboBoxCheckValue(ByRef theList As ToolStripComboBox, ByVal theValue As String, Optional ByVal selectIt As Boolean = True, Optional ByVal addIt As Boolean = False) As Boolean
        Dim success As Boolean = False
        Dim addPos, i As Integer

        Try
            If theList Is Nothing Then
            ElseIf theList.Items Is Nothing Then
            ElseIf theList.Items.Count <= 0 Then
            Else
                For i = 0 To theList.Items.Count - 1
                    If UCase(theList.Items.Item(i).ToString) = UCase(theValue) Then
                        If selectIt Then theList.SelectedItem = theList.Items.Item(i)
                        success = True
                        Exit For
                    End If
                Next
                If Not success Then
                    If addIt Then
                        addPos = theList.Items.Add(theValue)
                        If selectIt Then theList.SelectedItem = theList.Items.Item(addPos)
                    End If
                End If
            End If
        Catch ex As Exception
            addError("VbGUImgnt- checking ToolCombo value operation failed: " & theValue & "|" & ex.Message, False, False)
        End Try

        Return success
    End Function
    ''' <summary>
    ''' Same search as the ToolStripComboBox overload, but an empty list can still receive the added
    ''' value, and the result turns True after adding, so True means the value is now in the list.
    ''' </summary>
    Public Function ComboBoxCheckValue(ByRef theList As ComboBox, ByVal theValue As String, Optional ByVal selectIt As Boolean = True, Optional ByVal addIt As Boolean = False) As Boolean
        Dim success As Boolean = False
        Dim addPos, i As Integer

        Try
            If theList Is Nothing Then
            ElseIf theList.Items Is Nothing Then
            Else
                For i = 0 To theList.Items.Count - 1
                    If UCase(theList.Items.Item(i).ToString) = UCase(theValue) Then
                        If selectIt Then theList.SelectedItem = theList.Items.Item(i)
                        success = True
                        Exit For
                    End If
                Next
                If Not success Then
                    If addIt Then
                        addPos = theList.Items.Add(theValue)
                        If selectIt Then theList.SelectedItem = theList.Items.Item(addPos)
                        success = True
                    End If
                End If
            End If
        Catch ex As Exception
            addError("VbGUImgnt- checking Combo value operation failed: " & theValue & "|" & ex.Message, False, False)
        End Try

        Return success
    End Function
    ''' <summary>
    ''' Removes only the first item whose text matches theValue ignoring case, and returns True only
    ''' if an item was removed. Exit For also stops the loop before it can read the indices that
    ''' RemoveAt has shifted.
    ''' </summary>
    Public Function ComboBoxRemoveValue(ByRef theList As ComboBox, ByVal theValue As String) As Boolean
        Dim success As Boolean = False
        Dim i As Integer

        Try
            If theList Is Nothing Then
            ElseIf theList.Items Is Nothing Then
            ElseIf theList.Items.Count <= 0 Then
            Else
                For i = 0 To theList.Items.Count - 1
                    If UCase(theList.Items.Item(i).ToString) = UCase(theValue) Then
                        theList.Items.RemoveAt(i)
                        success = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            addError("VbGUImgnt- removing Combo value operation failed: " & theValue & "|" & ex.Message, False, False)
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Copies the items in list order into a new 1-based VB Collection, converting each to String
    ''' through the loop variable. A Nothing list returns Nothing; if a conversion throws, the
    ''' collection filled so far is returned.
    ''' </summary>
    Public Function GetCollFromCombo(ByVal theList As ComboBox) As Collection
        Dim theColl As Collection = Nothing
        Dim curItem As String

        Try
            If Not theList Is Nothing Then
                theColl = New Collection
                For Each curItem In theList.Items
                    theColl.Add(curItem)
                Next
            End If
        Catch ex As Exception
            addError("VbGUImgnt- unable to get collection content from Combo.|" & ex.Message, False, False)
        End Try

        Return theColl
    End Function
    ''' <summary>
    ''' ToolStripComboBox version of the method above, with the same Nothing and partial-result
    ''' behaviour.
    ''' </summary>
    Public Function GetCollFromCombo(ByVal theList As ToolStripComboBox) As Collection
        Dim theColl As Collection = Nothing
        Dim curItem As String

        Try
            If Not theList Is Nothing Then
                theColl = New Collection
                For Each curItem In theList.Items
                    theColl.Add(curItem)
                Next
            End If
        Catch ex As Exception
            addError("VbGUImgnt- unable to get collection content from ToolCombo.|" & ex.Message, False, False)
        End Try

        Return theColl
    End Function

    ''' <summary>
    ''' Replaces the items with the string form of each collection entry, skipping empty entries and
    ''' any entry equal to removeExistingValue. It then selects the entry that matches defaultValue
    ''' ignoring case, or index 0 if none matches. Example: entries x, empty, Y, z with defaultValue
    ''' "y" give items x, Y, z with Y selected at index 1; adding removeExistingValue "z" leaves x,
    ''' Y. A Nothing collection throws after the list was cleared, so the list stays empty and the
    ''' result is False.
    ''' </summary>
    Public Function SetComboFromColl(ByRef theList As ComboBox, ByVal theColl As Collection, Optional ByVal defaultValue As String = Nothing, Optional ByVal removeExistingValue As String = Nothing) As Boolean
        Dim success As Boolean = False
        Dim defaultIndex, i, n As Integer

        Try
            defaultIndex = 0
            If Not theList Is Nothing Then
                If Not theList.Items Is Nothing Then theList.Items.Clear()
                For i = 1 To theColl.Count
                    If removeExistingValue = theColl(i).ToString Then
                    ElseIf Len(theColl(i).ToString) > 0 Then
                        n = theList.Items.Add(theColl(i).ToString)
                        ' With duplicate entries, the last matching item becomes the default
                        ' index.
                        If UCase(defaultValue) = UCase(theColl(i).ToString) Then
                            defaultIndex = n
                        End If
                    End If
                Next
                If theList.Items.Count > 0 Then
                    theList.SelectedIndex = defaultIndex
                End If
                success = True
            End If
        Catch ex As Exception
            addError("VbGUImgnt- unable to set ComboBox from collection.|" & ex.Message, False, False)
        End Try

        Return success
    End Function
    ''' <summary>
    ''' ToolStripComboBox version of the method above, with identical filtering and default
    ''' selection.
    ''' </summary>
    Public Function SetComboFromColl(ByRef theList As ToolStripComboBox, ByVal theColl As Collection, Optional ByVal defaultValue As String = Nothing, Optional ByVal removeExistingValue As String = Nothing) As Boolean
        Dim success As Boolean = False
        Dim defaultIndex, i, n As Integer

        Try
            defaultIndex = 0
            If Not theList Is Nothing Then
                If Not theList.Items Is Nothing Then theList.Items.Clear()
                For i = 1 To theColl.Count
                    If removeExistingValue = theColl(i).ToString Then
                    ElseIf Len(theColl(i).ToString) > 0 Then
                        n = theList.Items.Add(theColl(i).ToString)
                        If UCase(defaultValue) = UCase(theColl(i).ToString) Then
                            defaultIndex = n
                        End If
                    End If
                Next
                If theList.Items.Count > 0 Then
                    theList.SelectedIndex = defaultIndex
                End If
                success = True
            End If
        Catch ex As Exception
            addError("VbGUImgnt- unable to set ToolStripComboBox from collection.|" & ex.Message, False, False)
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Decides whether a typed character belongs in a decimal field that uses a comma separator,
    ''' returning True to accept it; it leaves e.Handled to the caller. Digits and backspace (code
    ''' 8) are accepted, and any other non-comma character is refused. The sender is cast to
    ''' TextBox, so it must be one.
    ''' </summary>
    Public Function IsDecimalTextBoxKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        Dim success As Boolean = True

        Try
            ' A period (code 46) is rewritten in e.KeyChar to a comma (code 44) before the checks,
            ' so the box receives a comma instead.
            If Asc(e.KeyChar) = 46 Then
                e.KeyChar = ","c
            End If
            ' A comma is refused when the text is empty or already has a comma past its first
            ' character; text "12" accepts it, while "12,5" refuses it.
            If Asc(e.KeyChar) = 44 And (CType(sender, TextBox).Text.IndexOf(",") > 0 Or CType(sender, TextBox).Text = "") Then
                success = False
            ElseIf Not Char.IsDigit(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
                success = False
            End If
        Catch ex As Exception
            addError("VbGUImgnt- unable to check currency rule.|" & ex.Message, False, False)
        End Try

        Return success
    End Function
    ''' <summary>
    ''' Accepts only characters that Char.IsDigit recognises. Unlike the decimal check, backspace
    ''' and other control keys return False.
    ''' </summary>
    Public Function IsIntegerTextBoxKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        Dim success As Boolean = True

        Try
            If Char.IsDigit(e.KeyChar) Then
            Else
                success = False
            End If
        Catch ex As Exception
            addError("VbGUImgnt- unable to check currency rule.|" & ex.Message, False, False)
        End Try

        Return success
    End Function

End Module
