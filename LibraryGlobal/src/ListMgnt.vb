Imports System.Xml

''' <summary>
''' Every routine catches its own errors and logs them through ErrorListMgnt. None of them throws to
''' the caller.
''' </summary>
Public Module ListMgnt

    ''' <summary>
    ''' Split matches this three-character string as a whole, so a single ] or | inside a field does
    ''' not split it.
    ''' </summary>
    Public Const defaultSeparator As String = "]|["          'default separator like in object list : object data "]#[" object key
    ' ******************************************************************
    ' * learning procedures
    ' * implemented:
    ' *  - lng list with key and two data entities
    ' *  - text list as collection and standard list
    ' *  - general list procedures
    ' *  - string procedures
    ' *  - text list sort procedures (collection only)
    ' *  - top ten collection procedures
    ' ******************************************************************

#Region "lng list"

    ' ******************************************************************
    ' * language list compare functions
    ' ******************************************************************

    Private InfoLabel As String = "List"

    'check if value in value of list
    Public Function ListExistString(ByVal theList() As String, ByVal theValue As String, Optional ByVal upperCase As Boolean = False) As Boolean
        ' A Nothing list returns False. The loop stops at the first entry StrIn accepts.
        ListExistString = False
        Try
            If theList Is Nothing Then Exit Function
            For i As Integer = 0 To theList.Length - 1
                If StringMgnt.StrIn(theList(i), theValue, upperCase) Then
                    ListExistString = True
                    Exit Function
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- existing string in list operation failed: " & theValue & "|" & ex.Message, False, False)
        End Try
    End Function
    Public Function ListContainsString(ByVal theList() As String, ByVal theValue As String) As Boolean
        ListContainsString = False
        Try
            If theList Is Nothing Then Exit Function
            For i As Integer = 0 To theList.Length - 1
                ' The = comparison follows the Option Compare setting in force. ListExistString
                ' instead leaves matching to StringMgnt.StrIn.
                If theValue = theList(i) Then
                    ListContainsString = True
                    Exit Function
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- containing string in list operation failed: " & theValue & "|" & ex.Message, False, False)
        End Try
    End Function
    Public Function ListContainsString(ByVal theList As List(Of String), ByVal theValue As String) As Boolean
        ListContainsString = False
        Try
            If theList Is Nothing Then Exit Function
            For Each x As String In theList
                If theValue = x Then
                    ListContainsString = True
                    Exit Function
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- containing value in list operation failed: " & theValue & "|" & ex.Message, False, False)
        End Try
    End Function
    Public Function ListContainsList(ByVal theListSrc As List(Of String), ByVal theList As List(Of String)) As Boolean
        ListContainsList = False
        Try
            If theListSrc Is Nothing Or theList Is Nothing Then Exit Function
            For Each x As String In theList
                ' Returns True when any element of theList is in theListSrc, not only when all
                ' are. An empty theList gives False.
                If ListContainsString(theListSrc, x) Then
                    ListContainsList = True
                    Exit Function
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- containing string of list in list operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ' ******************************************************************
    ' * language  text list functionality: separate values in list (convert from String To list/collection)
    ' *   convert string to list
    ' ******************************************************************

    Public Function StringToList(ByVal theString As String, Optional ByVal theSep As String = ";") As List(Of String)
        Dim theSplit() As String = Nothing
        StringToList = Nothing
        Try
            ' Len of Nothing is 0, so both Nothing and "" return Nothing rather than an empty
            ' list.
            If Len(theString) <= 0 Then Exit Function
            ' Split matches the whole separator and keeps empty pieces. "a;;b;" gives "a", "",
            ' "b", "".
            theSplit = Split(theString, theSep)
            If theSplit.Length <= 0 Then Exit Function
            StringToList = New List(Of String)
            For i As Integer = 0 To theSplit.Length - 1
                StringToList.Add(theSplit(i))
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing string to list operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    '   convert string to collection
    Public Function StringToCollection(ByVal theString As String, Optional ByVal theSep As String = ";") As Collection
        Dim theSplit() As String = Nothing
        StringToCollection = Nothing
        Try
            ' Both Nothing and "" return Nothing. The Collection built below is 1-based.
            If Len(theString) <= 0 Then Exit Function
            theSplit = Split(theString, theSep)
            If theSplit.Length <= 0 Then Exit Function
            StringToCollection = New Collection
            For i As Integer = 0 To theSplit.Length - 1
                StringToCollection.Add(theSplit(i))
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing string to collection operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ' ******************************************************************
    ' * language text list functionality: separate values in list (convert to String From list/collection)
    ' *   convert list to string
    ' ******************************************************************

    Public Function ListToString(ByVal theList As List(Of String), Optional ByVal theSep As String = ";") As String
        ListToString = Nothing
        Try
            If theList Is Nothing Then Exit Function
            For Each element As String In theList
                ' The separator is only added once the result is non-empty, so leading empty
                ' elements vanish. "", "b", "" gives "b;". An empty list returns Nothing.
                If Len(ListToString) > 0 Then ListToString &= theSep
                ListToString &= element
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing list to string operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    '   convert collection to string
    Public Function ListToString(ByVal theList As Collection, Optional ByVal theSep As String = ";") As String
        ListToString = Nothing
        Try
            If theList Is Nothing Then Exit Function
            For Each element As String In theList
                ' Items must be strings, and a leading empty item vanishes as in the List
                ' overload. An empty collection returns Nothing.
                If Len(ListToString) > 0 Then ListToString &= theSep
                ListToString &= element
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing collection to string operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

#End Region


#Region "text list"
    ' ******************************************************************
    ' * language  text list functionality: separate values in list (convert to list to normal list)
    ' *   convert collection to list
    ' ******************************************************************

    Public Function CollToList(ByVal theCollection As Collection, ByRef theList As List(Of String)) As Boolean
        CollToList = False
        Try
            If theCollection Is Nothing Or theList Is Nothing Then Exit Function
            ' theList must be created by the caller. It is cleared first, so its old content is
            ' lost even if the copy fails part-way.
            theList.Clear()
            For Each element As String In theCollection
                ' Items are trimmed. A non-string item throws, leaving theList part-filled and
                ' returning False.
                theList.Add(element.Trim())
            Next
            CollToList = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- copy collection to list operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    '   convert list to row
    Public Function ListToRow(ByVal theList As List(Of String)) As String()
        Dim theSaveList() As String = Nothing
        ListToRow = Nothing
        Try
            If theList Is Nothing Then Exit Function
            ' An empty list gives ReDim(-1), a zero-length array, so only a Nothing list returns
            ' Nothing.
            ReDim theSaveList(theList.Count - 1)
            For i As Integer = 0 To theSaveList.Length - 1
                theSaveList(i) = theList.Item(i)
            Next
            ListToRow = theSaveList
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing list to row operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

#End Region


#Region "text list tools"
    ' ******************************************************************
    ' * text list tools
    ' * 
    ' ******************************************************************

    '   get the checked values of a checklistbox
    Public Function GetSelectedColumns(ByVal theList As CheckedListBox) As List(Of String)
        GetSelectedColumns = Nothing
        Try
            If theList Is Nothing Then Exit Function
            Dim mySelectedColumns As New List(Of String)
            If mySelectedColumns IsNot Nothing Then
                For Each item In theList.CheckedItems
                    ' Each checked item is stored as its ToString text. With no ticked items the
                    ' result is an empty list.
                    mySelectedColumns.Add(item.ToString)
                Next
            End If
            GetSelectedColumns = mySelectedColumns
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- getting selected columns failed" & "|" & ex.Message, False, False)
        End Try
    End Function

#End Region


#Region "lng list"
    ' ******************************************************************
    ' * lng list: separate values form to sort list
    ' *   list is a collection or dictionary
    ' *   long list is a list with a separation number and a second entity or a object with entities
    ' *   lng list handling:
    ' *  data handling: data is in list is a string with a separator
    ' *      sort:  sort logic works with long value in list
    ' ******************************************************************

    '   sort dictionary by long value from text
    Public Function SortDictionaryByLng(ByRef theList As Dictionary(Of String, String), ByVal thePos As Integer, _
                                        Optional ByVal theSeparator As String = defaultSeparator, Optional ByVal smallToHigh As Boolean = False) As Boolean
        '
        '   theList: dictionary with long to sort - key should be String
        '   thePos : position in text : 0 is the first text... position of long which shall be sorted
        '   theSeparator : separator of theList, standard "]|[" ... again: dictionary : Key, Value
        '   smallToHigh : sorting order
        '                 true   : small to high
        '                 false  : high to small
        '
        Dim mySPList() As String
        Dim myKey As String
        Dim myEntity As String
        Dim myKeylng As Long
        Dim myEntityKey As String
        Dim myValueEnum As Dictionary(Of String, String).ValueCollection.Enumerator
        Dim theCompare As Long
        Dim mySortList As SortedList(Of Long, String)
        Dim myTempList As String
        Dim myTempEntity As String

        ' Returns True only when every value was placed and the dictionary rebuilt.
        SortDictionaryByLng = False
        Try

            '   create the sort list
            mySortList = New SortedList(Of Long, String)
            '   always use default theSeparator for serial
            myEntityKey = "]#["
            If theList IsNot Nothing Then
                ' If the caller's field separator is "]#[", the joiner between value and key
                ' switches to the default "]|[" so the two never coincide. Keys and values must
                ' not contain the joiner, or the splits below pick the wrong pieces.
                If myEntityKey = theSeparator Then myEntityKey = defaultSeparator  ' change default separators if necessary
                '       check list position
                myValueEnum = theList.Values.GetEnumerator()
                ' An empty dictionary returns False without logging. Only the first value's field
                ' count is checked against thePos; a later value with fewer fields throws below
                ' and is logged.
                If Not myValueEnum.MoveNext() Then Exit Function
                mySPList = Split(myValueEnum.Current.ToString, theSeparator)
                If thePos > mySPList.GetUpperBound(0) Then Exit Function
                If thePos < 0 Then Exit Function

                '   sort list
                For Each myKey In theList.Keys
                    '       get the sort value
                    mySPList = Split(theList(myKey).ToString, theSeparator)
                    myTempEntity = theList(myKey).ToString
                    myTempList = myKey
                    ' A field that does not convert to Long throws. theList is only cleared after
                    ' every entry is placed, so on any error it is left as it was and False is
                    ' returned.
                    myKeylng = CType(mySPList(thePos), Long)
                    theCompare = myKeylng
                    Do While mySortList.ContainsKey(myKeylng)
                        '           value in list...... is the sort value the same?.. change value - sort again
                        mySPList = Split(mySortList(myKeylng).ToString, myEntityKey)
                        mySPList = Split(mySPList(0).ToString, theSeparator)
                        If theCompare < CType(mySPList(thePos), Long) Then
                            '           sort value in list higher than your value to sort.... invert
                            '           load old actual entry in dest list
                            '           save new entry in source list
                            '           go to top of sort value : sort again
                            '               save old entry for compare
                            '               load old entry for compare
                            myEntity = mySortList(myKeylng).ToString
                            mySortList(myKeylng) = myTempEntity & myEntityKey & myTempList
                            mySPList = Split(myEntity, myEntityKey)
                            myTempEntity = mySPList(0).ToString
                            myTempList = mySPList(1).ToString
                            mySPList = Split(myTempEntity, theSeparator)
                            theCompare = CType(mySPList(thePos), Long)
                        End If
                        ' Bumping past Long.MaxValue throws an overflow. That ends in the catch
                        ' with the list unchanged.
                        myKeylng += 1
                    Loop
                    ' Equal sort values end up on consecutive keys. A bumped entry can land on the
                    ' key of a higher value; then the two swap and the higher one is carried up.
                    ' Example with field values 4, 3, 3: 4 goes to key 4 and 3 to key 3. The
                    ' second 3 finds key 3 taken and moves to key 4. It is lower than the 4 stored
                    ' there, so it takes key 4 and the 4 is carried to key 5. Keys 3, 4, 5 then
                    ' hold 3, 3, 4.
                    mySortList.Add(myKeylng, myTempEntity & myEntityKey & myTempList)
                Next

                '   load list in dictionary
                theList.Clear()
                If Not smallToHigh Then
                    For i As Integer = mySortList.Count - 1 To 0 Step -1
                        mySPList = Split(mySortList.Values(i).ToString, myEntityKey)
                        ' Keys come from the original dictionary, so Add cannot meet a duplicate
                        ' here. Piece 1 is the key and piece 0 the value.
                        theList.Add(mySPList(1).ToString, mySPList(0).ToString)
                    Next
                Else
                    For i As Integer = 0 To mySortList.Count - 1
                        mySPList = Split(mySortList.Values(i).ToString, myEntityKey)
                        theList.Add(mySPList(1).ToString, mySPList(0).ToString)
                    Next
                End If

                '   clear the sort list
                mySortList.Clear()
                mySortList = Nothing

                SortDictionaryByLng = True

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- SortLng: " & thePos & "|" & ex.Message, False, False)
        End Try
    End Function

    '   sort collection by long value from text
    Public Function SortCollByLng(ByRef theList As Collection, ByVal thePos As Integer, _
                                  Optional ByVal theSeparator As String = defaultSeparator, Optional ByVal smallToHigh As Boolean = False) As Boolean
        '
        '   theList: collection with long to sort
        '   thePos : position in text long which shall be sorted
        '   theSeparator : separator of theList, standard "]|[" 
        '   smallToHigh : sorting order
        '                 true   : small to high
        '                 false  : high to small
        '
        Dim mySPList() As String
        Dim myKey As String
        Dim myKeylng As Long
        Dim theCompare As Long
        Dim mySortList As SortedList(Of Long, String)
        Dim myTempList As String

        SortCollByLng = False
        Try

            '   create the sort list
            mySortList = New SortedList(Of Long, String)
            If theList IsNot Nothing Then
                '   check list position
                mySPList = Split(theList.Item(CInt(1)).ToString, theSeparator)
                ' The collection is 1-based. An empty collection makes Item(1) throw, which is
                ' logged and returns False. Only the first entry's field count is checked against
                ' thePos.
                If thePos > mySPList.GetUpperBound(0) Then Exit Function
                If thePos < 0 Then Exit Function

                '   sort list
                For i As Integer = 1 To theList.Count
                    '       get the sort value
                    mySPList = Split(theList.Item(i).ToString, theSeparator)
                    myTempList = theList.Item(i).ToString
                    myKeylng = CType(mySPList(thePos), Long)
                    theCompare = myKeylng
                    Do While mySortList.ContainsKey(myKeylng)
                        '           value in list...... is the sort value the same?.. change value - sort again
                        mySPList = Split(mySortList(myKeylng).ToString, theSeparator)
                        ' This uses the same carry-and-swap scheme as SortDictionaryByLng. The
                        ' whole entry string is stored and carried, since a collection entry has
                        ' no separate key to keep.
                        If theCompare < CType(mySPList(thePos), Long) Then
                            '           sort value in list higher than your value to sort.... invert
                            '           load old actual entry in dest list
                            '           save new entry in source list
                            '           go to top of sort value : sort again
                            '               save old entry for compare
                            '               load old entry for compare
                            myKey = mySortList(myKeylng).ToString
                            mySortList(myKeylng) = myTempList
                            myTempList = myKey
                            mySPList = Split(myTempList, theSeparator)
                            theCompare = CType(mySPList(thePos), Long)
                        End If
                        myKeylng += 1
                    Loop
                    mySortList.Add(myKeylng, myTempList)
                Next

                '   load list in collection
                theList.Clear()
                If Not smallToHigh Then
                    For i As Integer = mySortList.Count - 1 To 0 Step -1
                        theList.Add(mySortList.Values(i).ToString)
                    Next
                Else
                    For i As Integer = 0 To mySortList.Count - 1
                        theList.Add(mySortList.Values(i).ToString)
                    Next
                End If

                '   clear the sort list
                mySortList.Clear()
                mySortList = Nothing

                SortCollByLng = True

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- SortLong. " & ex.Message & "|" & CStr(thePos), False, False)
        End Try
    End Function

#End Region


#Region "topten list"
    ' ******************************************************************
    ' * topten collection: add a object into a list and sort/truncate list
    ' *   list is a collection
    ' *   topten list: collection always sorted and only 10 lines :)
    ' *  data handling: data is in list is a string with a separator
    ' *      sort:  sort logic works with date or long value in list
    '   use case: hit list of documents
    ' *******************************************************************

    '   sort collection by long value, fill only top list in dictionary by long value
    Public Function TopTenCollByLng(ByRef theList As Collection, ByVal theNewValue As String, ByVal thePos As Integer, _
                                    Optional ByVal theSeparator As String = defaultSeparator, Optional ByVal smallToHigh As Boolean = False, _
                                    Optional ByVal topValue As Integer = 10) As Boolean
        '
        '   theList: collection with long to sort - key should be String
        '   theNewValue : new value for the list
        '   thePos : position in text long which shall be sorted
        '   theSeparator : separator of theList, standard "]|[" 
        '   smallToHigh : sorting order
        '                 true   : small to high
        '                 false  : high to small
        '   topValue : list size 
        '
        TopTenCollByLng = False

        Try
            If Len(theNewValue) <= 0 Then Exit Function
            If theList Is Nothing Then Exit Function
            If thePos < 0 Then Exit Function
            ' The new value is added before sorting. If the sort returns False, the value stays at
            ' the end, nothing is truncated and False is returned.
            theList.Add(theNewValue)
            If SortCollByLng(theList, thePos, theSeparator, smallToHigh) Then
                '   delete surrnumeraly lines
                If theList.Count > topValue Then
                    ' Removing from the last index down keeps the lower indexes stable while
                    ' deleting. Example: 11 entries with topValue 10 removes only item 11. A
                    ' topValue of 0 or below empties the list.
                    For i As Integer = theList.Count To topValue + 1 Step -1
                        theList.Remove(i)
                    Next
                End If
                TopTenCollByLng = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- TopTenColl. " & ex.Message & "|" & theNewValue, False, False)
        End Try
    End Function

#End Region


#Region "date list"
    ' ******************************************************************
    ' * date list: separate values in list to sort list
    ' *   list is a collection or dictionary
    ' *  data handling: data is in list is a string with a separator
    ' *      sort:  sort logic works with date value in list
    ' *******************************************************************

    '   sort collection by date
    Public Function SortCollByDate(ByRef theList As Collection, ByVal thePos As Integer, Optional ByVal theSeparator As String = defaultSeparator, Optional ByVal smallToHigh As Boolean = False) As Boolean
        '
        '   theList: collection with dates to sort
        '   thePos : position in text date in you wanna sort
        '   theSeparator : separator of theList, standard "]|[" 
        '   smallToHigh : sorting order
        '                 true   : small to high
        '                 false  : high to small
        '
        Dim mySPList() As String
        Dim myKey As String
        Dim myKeylng As Date
        Dim theCompare As Date
        Dim mySortList As SortedList(Of Date, String)
        Dim myTempList As String

        SortCollByDate = False
        Try

            '   create the sort list
            mySortList = New SortedList(Of Date, String)
            If theList IsNot Nothing Then
                '   check list position
                mySPList = Split(theList.Item(CInt(1)).ToString, theSeparator)
                If thePos > mySPList.GetUpperBound(0) Then Exit Function
                If thePos < 0 Then Exit Function

                '   sort list
                For i As Integer = 1 To theList.Count
                    '       get the sort value
                    mySPList = Split(theList.Item(i).ToString, theSeparator)
                    myTempList = theList.Item(i).ToString
                    ' An entry whose field is not a date never goes into the sort list, so it is
                    ' gone from theList once the list is rebuilt. IsDate and CDate read the text
                    ' with the current culture.
                    If IsDate(mySPList(thePos)) Then
                        myKeylng = CDate(mySPList(thePos))
                        theCompare = myKeylng
                        Do While mySortList.ContainsKey(myKeylng)
                            '           value in list...... is the sort value the same?.. change value - sort again
                            mySPList = Split(mySortList(myKeylng).ToString, theSeparator)
                            If theCompare.CompareTo(CDate(mySPList(thePos))) < 0 Then
                                '           sort value in list higher than your value to sort.... invert
                                '           load old actual entry in dest list
                                '           save new entry in source list
                                '           go to top of sort value : sort again
                                '               save old entry for compare
                                '               load old entry for compare
                                myKey = mySortList(myKeylng).ToString
                                mySortList(myKeylng) = myTempList
                                myTempList = myKey
                                mySPList = Split(myTempList, theSeparator)
                                theCompare = CDate(mySPList(thePos))
                            End If
                            ' A collision moves the key one day on. The comparison above uses each
                            ' entry's own parsed date, not the bumped key, so an entry really
                            ' dated the next day is compared on its own date when it meets a
                            ' bumped key.
                            myKeylng = myKeylng.AddDays(1)
                        Loop
                        mySortList.Add(myKeylng, myTempList)
                    End If
                Next

                '   load list in collection
                theList.Clear()
                If Not smallToHigh Then
                    For i As Integer = mySortList.Count - 1 To 0 Step -1
                        theList.Add(mySortList.Values(i).ToString)
                    Next
                Else
                    For i As Integer = 0 To mySortList.Count - 1
                        theList.Add(mySortList.Values(i).ToString)
                    Next
                End If

                '   clear the sort list
                mySortList.Clear()
                mySortList = Nothing

                SortCollByDate = True

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- SortDate. " & ex.Message & "|" & CStr(thePos), False, False)
        End Try
    End Function

#End Region


#Region "top ten date list"
    ' ******************************************************************
    ' * date list: separate values in list to sort list
    ' *   list is a collection or dictionary
    ' *  data handling: data is in list is a string with a separator
    ' *      sort:  sort logic works with date value in list
    ' *******************************************************************

    '   sort collection by date, fill only top list in dictionary by date
    Public Function TopTenCollByDate(ByRef theList As Collection, ByVal theNewValue As String, ByVal thePos As Integer, _
                                        Optional ByVal theSeparator As String = defaultSeparator, Optional ByVal smallToHigh As Boolean = False, _
                                        Optional ByVal topValue As Integer = 10) As Boolean
        '
        '   theList: collection with dates to sort
        '   theNewValue : new value for the list
        '   thePos : position in text date in you wanna sort
        '   theSeparator : separator of theList, standard "]|[" 
        '   smallToHigh : sorting order
        '                 true   : small to high
        '                 false  : high to small
        '   topValue : list size 
        '
        TopTenCollByDate = False

        Try
            If Len(theNewValue) <= 0 Then Exit Function
            If theList Is Nothing Then Exit Function
            If thePos < 0 Then Exit Function
            theList.Add(theNewValue)
            ' A new value whose field is not a date is dropped when the date sort rebuilds the
            ' list, yet True is still returned.
            If SortCollByDate(theList, thePos, theSeparator, smallToHigh) Then
                '   delete surrnumeraly lines
                If theList.Count > topValue Then
                    For i As Integer = theList.Count To topValue + 1 Step -1
                        theList.Remove(i)
                    Next
                End If
                TopTenCollByDate = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- TopTenCollDate " & ex.Message & "|" & theNewValue, False, False)
        End Try
    End Function

#End Region


#Region "classes"

    ' ******************************************************************
    ' * class to save and load (deserialisation) a dictionary to XML File
    ' *   list is serialised to xml as list of entities (entity key and data)
    ' *   data entity can be only a value or a object 
    ' *******************************************************************

    Public Class SerialDictionaryXml

        '   unserial dictionary from xml file to dictionary
        Public Function unserialDictionaryFromXmlFile(ByRef theList As Dictionary(Of String, Object), _
                                                      ByVal theFile As String) As Boolean
            '
            '   theList: dictionary
            '   theFile : file from which you wanna load the dictionary
            Dim reader As Xml.XmlTextReader = Nothing
            Dim serialFileStream As IO.FileStream = Nothing
            Dim serializer As System.Xml.Serialization.XmlSerializer = Nothing
            Dim _list As New DataList
            '   function check
            unserialDictionaryFromXmlFile = False

            Try
                '   test if dictionary is new or not empty
                If theList Is Nothing Or Len(theFile) <= 0 Then Exit Function
                serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataList))
                If serializer IsNot Nothing Then
                    ' FileMode.Open throws for a missing file, which is logged and returns False.
                    serialFileStream = New IO.FileStream(theFile, IO.FileMode.Open, IO.FileAccess.Read)
                    If serialFileStream IsNot Nothing Then
                        reader = New Xml.XmlTextReader(serialFileStream)
                        If reader IsNot Nothing Then
                            _list = CType(serializer.Deserialize(reader), DataList)
                            ' PopulateList logs its own errors. A duplicate or Nothing key
                            ' therefore stops the filling part-way while this still returns True.
                            ' Keys already present in theList count as duplicates.
                            _list.PopulateList(theList)
                            unserialDictionaryFromXmlFile = True
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.addError("XmlList- unable to load serialized list data: " & theFile & "|" & ex.Message, False, False)
            Finally
                If Not reader Is Nothing Then
                    reader.Close()
                End If
                If Not serialFileStream Is Nothing Then
                    serialFileStream.Close()
                End If
                reader = Nothing
                serialFileStream = Nothing
                serializer = Nothing
            End Try
        End Function

        '   serial dictionary to xml file
        Public Function serialDictionaryToXmlFile(ByVal theList As Dictionary(Of String, Object), _
                                                     ByVal theFile As String) As Boolean
            '
            '   theList: dictionary
            '   theFile : file in which you wanna save the dictionary
            serialDictionaryToXmlFile = False
            Dim serializer As System.Xml.Serialization.XmlSerializer = Nothing
            Dim serialFileStream As IO.FileStream = Nothing
            Dim xmlWriter As Xml.XmlTextWriter = Nothing

            Try

                '   test if dictionary is new or not empty
                If theList Is Nothing Or Len(theFile) <= 0 Then Exit Function
                serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataList))
                If serializer IsNot Nothing Then
                    ' FileMode.Create overwrites an existing file. A failing Serialize leaves it
                    ' truncated or part-written.
                    serialFileStream = New IO.FileStream(theFile, IO.FileMode.Create)
                    If serialFileStream IsNot Nothing Then
                        ' A Nothing encoding makes the writer use UTF-8 and leave the encoding out
                        ' of the XML declaration.
                        xmlWriter = New Xml.XmlTextWriter(serialFileStream, Nothing)
                        If xmlWriter IsNot Nothing Then
                            serializer.Serialize(xmlWriter, New DataList(theList))
                            serialDictionaryToXmlFile = True
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.addError("XmlList- unable to save serial Dictionary data in file: " & theFile & "|" & ex.Message, False, False)
            Finally
                If Not xmlWriter Is Nothing Then
                    xmlWriter.Close()
                End If
                If Not serialFileStream Is Nothing Then
                    serialFileStream.Close()
                End If
                xmlWriter = Nothing
                serialFileStream = Nothing
                serializer = Nothing
            End Try
        End Function

        <Serializable()> _
        Partial Public Structure DataList
            Public Elements() As ListElement

            '   build the list elements from the dictionary object
            Public Sub New(ByVal theList As Dictionary(Of String, Object))
                Try
                    ReDim Elements(theList.Count - 1)
                    Dim intLoop As Integer = 0
                    For Each theEntry As KeyValuePair(Of String, Object) In theList
                        Elements(intLoop) = New ListElement(theEntry.Key, theEntry.Value)
                        intLoop += 1
                    Next
                Catch ex As Exception
                    ErrorListMgnt.addError("XmlList- unable to build Data|" & ex.Message, False, False)
                End Try
            End Sub

            '   populate the list, from the list elements into dictionary object (add if not null)
            Public Sub PopulateList(ByVal theList As Dictionary(Of String, Object))
                Try
                    If Elements Is Nothing OrElse _
                       Elements.Length = 0 Then Exit Sub
                    For intLoop As Integer = 0 To Elements.Length - 1
                        ' Dictionary.Add throws on a key already present or on a Nothing key.
                        ' Entries added before that point stay in theList.
                        theList.Add(Elements(intLoop).Key, Elements(intLoop).Value)
                    Next
                Catch ex As Exception
                    ErrorListMgnt.addError("XmlList- unable to populate Dictionary|" & ex.Message, False, False)
                End Try
            End Sub
        End Structure

        ''' <summary>
        ''' XmlSerializer creates elements through the parameterless constructor every structure
        ''' has, so the checks in New do not run when loading.
        ''' </summary>
        <Serializable()> _
        Public Structure ListElement
            Public Key As String
            Public Value As Object

            '   new list element only entity to be saved in list
            Public Sub New(ByVal theKey As String, ByVal theElement As Object)
                Try
                    ' An element built from Nothing keeps both Key and Value at Nothing. A Nothing
                    ' Key makes the Add in PopulateList throw.
                    If theElement Is Nothing Then Exit Sub
                    Key = theKey
                    Value = Nothing
                    If Not theElement Is Nothing Then
                        ' IsSerializable only reflects the Serializable attribute. A value without
                        ' it is kept as Nothing under its key.
                        If theElement.GetType.IsSerializable Then
                            Value = theElement
                        End If
                    End If
                Catch ex As Exception
                    ErrorListMgnt.addError("XmlList- unable to new Data|" & ex.Message, False, False)
                End Try
            End Sub

            Public Function ToListElement() As ListElement
                ToListElement = Nothing
                Try
                    Dim retValue As New ListElement(Key, Value)
                    ' The constructor drops a Nothing or non-serializable value, and it leaves Key
                    ' unset for a Nothing value. So both fields are copied again as they stand.
                    retValue.Key = Key
                    retValue.Value = Value
                    ToListElement = retValue
                Catch ex As Exception
                    ErrorListMgnt.addError("XmlList- unable to set Data|" & ex.Message, False, False)
                End Try
            End Function
        End Structure
    End Class
#End Region

End Module
