' Reads a delimited text file into a DataTable of string columns, and writes a DataTable back out
' in the same delimited form. A CSV instance holds the file name, separator and header flag, and
' both Read and Write use that state. Read also replaces the stored file name when it is given a
' non-empty one, so a later Write goes to the last file read. Each operation raises its Start
' event first and its End event from Finally, whether or not it failed, with any caught exception
' in CSVEventArgs.Error. Failures are also reported to ErrorListMgnt and never rethrown, so
' callers see them only through the return value or the End event.
Imports System.IO
Imports System.Text


Public Module CSVdataMgt
    '...define the separator used for the CSV file
    Public Const CSVsep As String = ";"
    Public Class CSVEventArgs
        Inherits EventArgs
        Private _Error As Exception
        ''' <summary>
        ''' The setter is Friend, so code outside this assembly can only read the exception. Nothing
        ''' here means no exception was caught, which includes Read finding no file and Write
        ''' getting no table.
        ''' </summary>
        Public Property [Error]() As Exception
            Get
                Return _Error
            End Get
            Friend Set(ByVal value As Exception)
                _Error = value
            End Set
        End Property
        Public Sub New()
        End Sub

    End Class

    Public Class CSV

#Region "Events"
        Public Event StartRead(ByVal sender As Object, ByVal e As EventArgs)
        Public Event EndRead(ByVal sender As Object, ByVal e As CSVdataMgt.CSVEventArgs)

        Public Event StartWrite(ByVal sender As Object, ByVal e As EventArgs)
        Public Event EndWrite(ByVal sender As Object, ByVal e As CSVdataMgt.CSVEventArgs)
#End Region

#Region "Properties"
        '...define if the file has a column header
        Private _ExistColumnHeader As Boolean = False '...column header : true means the data contains a header

        ''' <summary>
        ''' When true, Read takes column names from the first line and Write emits column captions
        ''' as the first line; when false, Read names columns "Col. 0", "Col. 1" and so on.
        ''' </summary>
        Public Property existColumnHeader() As Boolean
            Get
                Return _ExistColumnHeader
            End Get
            Set(ByVal value As Boolean)
                _ExistColumnHeader = value
            End Set
        End Property
        '...define the separator used for the CSV file
        Private _Separator As String = ";"

        ''' <summary>
        ''' Read splits on this text and Write joins with it, so a file must be read with the
        ''' separator it was written with.
        ''' </summary>
        Public Property Separator() As String
            Get
                Return _Separator
            End Get
            Set(ByVal value As String)
                _Separator = value
            End Set
        End Property
        '...define the file name to read
        Private _FileName As String = Nothing

        Public Property FileName() As String
            Get
                Return _FileName
            End Get
            Set(ByVal value As String)
                _FileName = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' Len of Nothing is 0 in VB, so omitting theFile leaves FileName unset until it is
        ''' assigned or passed to Read.
        ''' </summary>
        Public Sub New(Optional ByVal theFile As String = Nothing, Optional isHeader As Boolean = False)
            Try
                If Len(theFile) > 0 Then _FileName = theFile

                Me.existColumnHeader = isHeader
            Catch ex As Exception
                ErrorListMgnt.addError("CSV- new operation failed.|" & ex.Message, False, False)
            End Try
        End Sub
        ''' <summary>
        ''' Returns Nothing when the file does not exist, and EndRead then carries no error. If a
        ''' later line fails, the rows added so far are still returned along with the reported
        ''' error.
        ''' </summary>
        Public Function Read(Optional ByVal theFile As String = Nothing) As DataTable
            RaiseEvent StartRead(Me, New EventArgs)
            Dim myData As DataTable = Nothing
            Dim str As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            Dim b As Boolean = False '...first row bin
            Dim readErr As Exception = Nothing
            Try
                If Len(theFile) > 0 Then _FileName = theFile

                If IO.File.Exists(_FileName) Then
                    Dim Line As String = Nothing '...read a line
                    '...read the file :
                    str = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    sr = New StreamReader(str, System.Text.Encoding.UTF8)
                    myData = New DataTable()
                    ' Every column is created as String; no type inference is done.
                    If _ExistColumnHeader Then
                        '...we expect the column names - create the DataTable
                        Line = sr.ReadLine
                        Dim arrHead() As String = Split(Line, _Separator)
                        For Each s As String In arrHead
                            myData.Columns.Add(Replace(s, """", Nothing), GetType(String))
                        Next
                    End If
                    '...read the remaining rows :
                    Do While Not sr.EndOfStream
                        Line = sr.ReadLine
                        ' Lines are split purely on the separator and quotes are only stripped
                        ' afterwards, so the line "a";"b;c" yields the three values a, b and c.
                        Dim arr() As String = Split(Line, _Separator)
                        ' Without a header, the first data line fixes the column count. A first
                        ' line of 4 fields creates Col. 0 to Col. 3; a later line with 5 fields
                        ' makes myRow(4) throw, which ends the read at that line.
                        If Not _ExistColumnHeader And Not b Then
                            For i As Integer = 0 To arr.Length - 1
                                myData.Columns.Add("Col. " & i, GetType(String))
                            Next
                            b = True
                        End If
                        Dim myRow As DataRow = myData.NewRow
                        ' A line with fewer fields than columns leaves the remaining cells DBNull.
                        For j As Integer = LBound(arr) To UBound(arr)
                            myRow(j) = Replace(arr(j), """", Nothing)
                        Next
                        '...add to the table :
                        myData.Rows.Add(myRow)
                    Loop
                End If
            Catch ex As Exception
                readErr = ex
                ErrorListMgnt.addError("CSV- read operation failed.|" & ex.Message, False, False)
            Finally
                ' EndRead fires before the reader and stream are closed, so the file is still open
                ' while handlers run.
                RaiseEvent EndRead(Me, New CSVEventArgs With {.Error = readErr})
                If Not sr Is Nothing Then sr.Close()
                If Not sr Is Nothing Then sr.Dispose()
                If Not str Is Nothing Then str.Dispose()
            End Try
            Return myData
        End Function
        ''' <summary>
        ''' Returns True only after every row has been written. A Nothing table makes it return
        ''' False without touching any existing file.
        ''' </summary>
        Public Function Write(ByVal theTable As DataTable) As Boolean
            Dim s As Boolean = False
            RaiseEvent StartWrite(Me, New EventArgs)
            Dim str As FileStream = Nothing
            Dim SW As StreamWriter = Nothing
            Dim writeErr As Exception = Nothing
            Try
                If theTable Is Nothing Then Exit Try

                Dim l As String = Nothing   '...line to write
                Dim H As String = Nothing   '...header

                ' Any existing file is removed first so that CreateNew can succeed; if writing
                ' then fails, the old content is already gone.
                If File.Exists(_FileName) Then
                    File.Delete(_FileName)
                End If
                '...process the file writing :
                str = New FileStream(_FileName, FileMode.CreateNew, FileAccess.Write)
                ' UTF8Encoding(False) writes no byte-order mark, and Read's UTF-8 reader handles
                ' the file either way.
                SW = New StreamWriter(str, New System.Text.UTF8Encoding(False))
                If _ExistColumnHeader Then
                    '...we add the columns names
                    H = Nothing
                    For Each c As DataColumn In theTable.Columns
                        H &= c.Caption & _Separator
                    Next
                    ' Remove trims one character, which is the whole trailing separator for a
                    ' one-character separator such as ';'. With no columns H stays Nothing and
                    ' this call throws, which the Catch reports.
                    H = H.Remove(Len(H) - 1, 1)
                    SW.WriteLine(H)
                End If
                '...now add each row :
                For Each dr As DataRow In theTable.Rows
                    l = Nothing
                    '...add separator :
                    For i As Integer = 0 To theTable.Columns.Count - 1
                        ' A DBNull cell is written as an empty field.
                        l &= If(IsDBNull(dr(i)), "", CStr(dr(i))) & _Separator
                    Next
                    '...clean the end :
                    l = l.Remove(Len(l) - 1, 1)
                    ' Values are written without quoting, so the row x, DBNull, z becomes x;;z. A
                    ' value that contains the separator reads back as extra fields.
                    SW.WriteLine(l)
                Next
                s = True
            Catch ex As Exception
                writeErr = ex
                ErrorListMgnt.addError("CSV- write operation failed.|" & ex.Message, False, False)
            Finally
                ' As in Read, EndWrite fires before the writer is closed, so buffered data may not
                ' yet be on disk when handlers run.
                RaiseEvent EndWrite(Me, New CSVEventArgs With {.Error = writeErr})
                If Not SW Is Nothing Then SW.Close()
                If Not SW Is Nothing Then SW.Dispose()
                If Not str Is Nothing Then str.Dispose()
            End Try
            Return s
        End Function
    End Class
End Module
