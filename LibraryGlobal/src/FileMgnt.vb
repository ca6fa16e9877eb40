' Helpers that move file and image data between disk, byte arrays, memory streams, Base64 text and
' GZip compression. Several of them chain together: ConvertImageFiletoMemoryStream feeds
' ConvertImageFiletoBytes's result into ConvertBytesToMemoryStream, and GetBase64FileContent and
' GetTextFileContent build on GetFileContent. Every method catches its own exceptions and reports
' them to ErrorListMgnt, prefixed with InfoLabel. Instead of throwing, most signal failure by
' returning Nothing or False; CompressByte returns its input and GetBytesFile returns spaces. Some
' methods also log a null or blank argument through LogEventManagement before returning.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Compression


Public Module FileMgnt
    Private InfoLabel As String = "FileMgnt"

    ''' <summary>
    ''' Reads the first nBytes characters, not raw bytes: ReadChars decodes through BinaryReader's
    ''' default UTF-8 encoding, so a multi-byte character counts once. A missing file, an error or
    ''' an empty result gives nBytes spaces (10 by default). A file shorter than nBytes yields a
    ''' shorter string without padding.
    ''' </summary>
    Public Function GetBytesFile(ByVal theFile As String, Optional ByVal nBytes As Integer = 10) As String
        Dim res As String = Nothing
        Dim reader As BinaryReader = Nothing
        Try
            If File.Exists(theFile) Then
                reader = New BinaryReader(New StreamReader(theFile).BaseStream)
                If Not reader Is Nothing Then
                    res = New String(reader.ReadChars(nBytes))
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- getting bytes operation failed: " & nBytes & "|" & ex.Message, False, False)
        Finally
            '...close the file anyway
            If Not reader Is Nothing Then reader.Close()
            reader = Nothing
            If Len(res) <= 0 Then res = StrDup(nBytes, " ")
        End Try
        Return res

    End Function

    ''' <summary>
    ''' theFormat decides the encoding of the returned bytes, for example PNG or JPEG. Nothing is
    ''' returned if the save fails.
    ''' </summary>
    Public Function ConvertImageToByte(ByVal theImage As Image, ByVal theFormat As ImageFormat) As Byte()
        Dim Str_Return() As Byte = Nothing
        Dim MStream As MemoryStream = Nothing

        Try
            '...create a memory stream
            MStream = New MemoryStream
            '...save the image to the memory stream
            theImage.Save(MStream, theFormat)
            '...copy the memory stream
            Str_Return = MStream.ToArray
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- drawing image to byte converting operation failed.|" & ex.Message, False, False)
        Finally
            '...close and release memory stream
            If Not MStream Is Nothing Then
                MStream.Close()
                MStream.Dispose()
            End If
        End Try
        Return Str_Return
    End Function

    ''' <summary>
    ''' The stream wraps ImageData itself and cannot grow, and the caller owns and must dispose it.
    ''' Only Nothing is rejected; a zero-length array gives an empty stream.
    ''' </summary>
    Public Function ConvertBytesToMemoryStream(ByVal ImageData As Byte()) As MemoryStream

        Dim ms As MemoryStream = Nothing

        Try
            ' Bail if the binary data isn't there
            If IsNothing(ImageData) Then
                LogEventManagement.WriteTheLog("Image binary data cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Try
            End If

            ms = New MemoryStream(ImageData)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- byte to memory converting operation failed.|" & ex.Message, False, False)
        End Try

        Return ms

    End Function

    Public Function ConvertImageFiletoMemoryStream(ByVal ImageFilePath As String) As MemoryStream
        Dim ms As MemoryStream = Nothing
        Try
            ' Bail if the image file name is blank
            If String.IsNullOrEmpty(ImageFilePath) Then
                LogEventManagement.WriteTheLog("Image file name cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Try
            End If
            ' A read failure inside ConvertImageFiletoBytes is reported there and yields Nothing.
            ' ConvertBytesToMemoryStream then logs that Nothing and returns Nothing, so this Catch
            ' rarely sees those failures.
            ms = ConvertBytesToMemoryStream(ConvertImageFiletoBytes(ImageFilePath))

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- image to memory converting operation failed: " & ex.Message & "|" & ImageFilePath, False, False)
        End Try

        Return ms
    End Function

    Public Function ConvertBytesToImageFile(ByVal ImageData As Byte(), ByVal ImageFilePath As String) As Boolean
        Dim b As Boolean = False
        Dim filestr As FileStream = Nothing
        Dim bw As BinaryWriter = Nothing
        Try
            ' Bail if the binary data isn't there
            If IsNothing(ImageData) Then
                LogEventManagement.WriteTheLog("Image binary data cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Try
            End If

            '...create the stream
            filestr = New FileStream(ImageFilePath, FileMode.Create, FileAccess.Write)
            '...create writer
            bw = New BinaryWriter(filestr)
            '...save files
            bw.Write(ImageData)
            bw.Flush()
            b = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- byte to image converting operation failed: " & ex.Message & "|" & ImageFilePath, False, False)
        Finally
            '...close file
            If Not bw Is Nothing Then bw.Close() : bw = Nothing
            If Not filestr Is Nothing Then filestr.Close() : filestr.Dispose()
        End Try
        Return b
    End Function

    Public Function ConvertImageFiletoBytes(ByVal ImageFilePath As String) As Byte()
        Dim ImageData() As Byte = Nothing
        Dim info As FileInfo = Nothing
        Dim lgth As Long = 0
        Dim filestr As FileStream = Nothing
        Dim reader As BinaryReader = Nothing
        Try
            ' Bail if the image file name is blank
            If String.IsNullOrEmpty(ImageFilePath) Then
                LogEventManagement.WriteTheLog("Image file name cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Try
            End If
            info = New FileInfo(ImageFilePath)
            ' FileInfo.Length throws for a missing file, and Convert.ToInt32 throws for a file
            ' longer than Int32.MaxValue bytes; both end in the Catch and a Nothing result.
            lgth = info.Length
            filestr = New FileStream(ImageFilePath, FileMode.Open, FileAccess.Read)
            reader = New BinaryReader(filestr)
            ImageData = reader.ReadBytes(Convert.ToInt32(lgth))

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- image to byte converting operation failed: " & ex.Message & "|" & ImageFilePath, False, False)
        Finally
            info = Nothing
            lgth = 0
            If Not filestr Is Nothing Then filestr.Close() : filestr.Dispose()
            If Not reader Is Nothing Then reader.Close()
        End Try

        Return ImageData
    End Function

    Public Function WriteBase64ToFile(ByVal theData As String, ByVal outputFileName As String) As Boolean
        Dim b As Boolean = False
        Dim sw As StreamWriter = Nothing
        Try
            If Len(theData) > 0 Then
                If File.Exists(outputFileName) Then
                    FileIO.FileSystem.DeleteFile(outputFileName)
                End If
                ' Base64 text is pure ASCII, so this encoding writes one byte per character. The
                ' string is stored as text, not decoded back to binary.
                sw = New StreamWriter(outputFileName, False, System.Text.Encoding.ASCII)
                '...write the data :
                sw.Write(theData)
                b = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- Base64 writing operation failed: " & ex.Message & "|" & outputFileName, False, False)
        Finally
            If Not sw Is Nothing Then sw.Close()
        End Try
        Return b
    End Function

    Public Function GetBase64FileContent(ByVal inputFileName As String) As String
        Dim res As String = Nothing
        Try
            ' When GetFileContent returns Nothing (blank name, missing file or read error), this
            ' returns Nothing. Otherwise every 3 bytes become 4 characters; for example, the bytes
            ' of "Man" give "TWFu".
            Dim fc As Byte() = GetFileContent(inputFileName)

            If Not fc Is Nothing Then
                res = Convert.ToBase64String(fc, 0, fc.Length)
                Exit Try
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- Base64 decoding operation failed: " & ex.Message & "|" & inputFileName, False, False)
        End Try

        Return res
    End Function

    Public Function GetFileContent(ByVal theFile As String) As Byte()
        Dim res() As Byte = Nothing
        Try
            If Len(theFile) <= 0 Then Exit Try

            If File.Exists(theFile) Then
                Dim f As FileStream = New FileStream(theFile, FileMode.Open, FileAccess.Read)
                ' VB array bounds are inclusive, so Length - 1 gives exactly Length elements. An
                ' empty file gives a zero-length array, not Nothing.
                Dim b(f.Length() - 1) As Byte
                f.Read(b, 0, CType(f.Length(), Integer))
                f.Close()
                res = b
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to get the file content: " & ex.Message & "|" & theFile, False, False)
        End Try
        Return res
    End Function

    Public Function GetTextFileContent(ByVal theFile As String) As String
        Dim s As String = Nothing
        Try
            If Len(theFile) <= 0 Then Exit Try
            If File.Exists(theFile) Then
                ' Turning the bytes into text is left entirely to StringMgnt.ConvertToString.
                s = StringMgnt.ConvertToString(GetFileContent(theFile))
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to get the text file content: " & ex.Message & "|" & theFile, False, False)
        End Try
        Return s
    End Function

    Public Function CompressByte(ByVal source As Byte()) As Byte()
        Dim result As Byte()
        Dim ms As MemoryStream
        Dim gz As System.IO.Compression.GZipStream

        Try
            ms = New MemoryStream()
            ' leaveOpen True keeps ms usable after gz.Close. Closing gz first flushes the final
            ' block and the GZip trailer, so ToArray returns a complete GZip stream.
            gz = New System.IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Compress, True)
            gz.Write(source, 0, source.Length)
            gz.Close()
            result = ms.ToArray()
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to compress byte source|" & ex.Message, False, False)
            ' On failure, such as a Nothing source, the input is returned as-is, so the output
            ' alone does not show whether compression happened.
            result = source
        End Try

        Return result
    End Function

    Public Function CompressFile(ByVal sourceFile As String, ByVal compressedFile As String) As Boolean
        Dim b As Boolean = False

        Try
            ' The whole source is loaded into memory, so its length must fit an Integer.
            ' compressedFile is overwritten.
            Dim F As FileStream = New FileStream(sourceFile, FileMode.Open, FileAccess.Read)
            Dim b1(F.Length() - 1) As Byte

            F.Read(b1, 0, CType(F.Length(), Integer))
            F.Close()

            F = New FileStream(compressedFile, FileMode.Create)

            ' leaveOpen False makes c.Close also close F after the trailer is written.
            Dim c As System.IO.Compression.GZipStream = New GZipStream(F, CompressionMode.Compress, False)

            c.Write(b1, 0, b1.Length)

            c.Close()

            b = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to compress the file: " & ex.Message & "|" & sourceFile, False, False)
        End Try
        Return b
    End Function

    Public Function UncompressFile(ByVal sourceFile As String, ByVal uncompressedFile As String) As Boolean
        Dim b As Boolean = False

        Try
            Dim F As FileStream = New FileStream(sourceFile, FileMode.Open, FileAccess.Read)
            Dim D As GZipStream = New GZipStream(F, CompressionMode.Decompress)
            Dim aOriginalLength(3) As Byte
            ' The last four bytes of a GZip file hold the uncompressed length modulo 2^32,
            ' little-endian, and BitConverter reads them in the machine's byte order.
            F.Position = CInt(F.Length - 4)
            F.Read(aOriginalLength, 0, 4)

            ' The GZipStream has not read anything yet, so rewinding the base stream here lets
            ' decompression start from the header.
            F.Position = 0
            Dim l As Integer = BitConverter.ToInt32(aOriginalLength, 0)
            ' The upper bound l + 100 gives l + 101 elements, because each Read asks for 100 bytes
            ' at offset n. For a 250-byte original, l = 250; reads of up to 100 bytes each, such
            ' as 100, 100 and 50, bring n to 250. The final request at offset 250 still fits the
            ' 351-element array and returns 0, which ends the loop.
            Dim aData(l + 100) As Byte

            Dim n As Integer = 0
            '...read by increments :
            Do While (True)
                Dim st As Integer = D.Read(aData, n, 100)
                '...end of read :
                If st = 0 Then Exit Do
                n += st
            Loop

            ' F now points at the output file. The input stream is still held by D and is closed
            ' by D.Close below.
            F = New FileStream(uncompressedFile, FileMode.Create)
            ' Exactly l bytes are written, taken from the trailer rather than from the count n
            ' that was actually read.
            F.Write(aData, 0, l)
            F.Flush()
            F.Close()

            D.Close()
            b = True
            '...finished !

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to uncompress the file: " & ex.Message & "|" & sourceFile, False, False)
        End Try
        Return b
    End Function

End Module
