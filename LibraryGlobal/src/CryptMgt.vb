Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

''' <summary>
''' Generates random text (passwords, pronounceable pseudonyms, a ten-character alphanumeric
''' string), hashes files with SHA-512, SHA-1 or MD5, scores password strength, and encrypts strings
''' and files through the nested TripleDES and AES classes. Methods with a Try block send any
''' exception to ErrorListMgnt and return a default (Nothing, False or the input) instead of
''' throwing. GetPseudonyme draws letters from the VB Rnd generator, which it seeds first, while
''' GetPassword draws from CryptoRandomNumber. GenericCrypt and GenericUnCrypt build a fresh
''' AEScryptData from a passphrase on each call, so decrypting needs the same passphrase, which
''' defaults to the application's product name.
''' </summary>
Public Module CryptMgt

#Region "Internal declarations"

    'Constants
    Private Const XmlCrypt As String = "Crypt"
    ''' <summary>
    ''' Source label passed to the event log and put in front of each error message raised by the
    ''' module-level functions.
    ''' </summary>
    Private Const InfoLabel As String = "CryptMgnt"
    ''' <summary>
    ''' Split on "|" into one-letter entries, and each entry's Asc code is compared with a candidate
    ''' letter code.
    ''' </summary>
    Private Const ConsonantTable As String = "B|C|D|F|G|H|J|K|L|M|N|P|Q|R|S|T|V|W|X|Z"
    Private Const VowelTable As String = "A|E|I|O|U|Y"

#End Region

    ''' <summary>
    ''' Draws uppercase letter codes from Rnd until it has nbChar distinct consonant codes, then
    ''' returns them as decimal text: one pick of "K" gives "75", which callers turn back into a
    ''' letter with Chr. Rnd must be seeded by the caller.
    ''' </summary>
    Private Function RandomConsonant(Optional ByVal nbChar As Integer = 1) As String
        'Return the string consonant random
        Dim outputString As String = Nothing

        Dim i As Integer
        Dim j As Integer
        Dim bAsciChar As Integer
        ' Slots 1 to nbChar hold the accepted codes. Slot 0 is not used.
        Dim ListChar(25) As Integer

        Try
            Call LogEventManagement.WriteTheLog("Random consonant: " & nbChar, InfoLabel, False, False, False)

            Do
                ' Rnd is in [0,1), so 26 * Rnd + 65 truncates to a code from 65 to 90. For
                ' example, Rnd = 0.5 gives 78, which is "N".
                bAsciChar = Int((Asc("Z") - Asc("A") + 1) * Rnd() + Asc("A"))

                ' When no earlier pick matches, this loop ends with j = i + 1, and the next test
                ' uses that to reject duplicates.
                For j = 1 To i
                    If ListChar(j) = bAsciChar Then
                        Exit For
                    End If
                Next

                If j > i Then
                    ' The table is split again on every pass. The candidate is kept only when it
                    ' equals a table entry.
                    For j = 1 To UBound(Split(ConsonantTable, "|"))
                        If bAsciChar = Asc(Split(ConsonantTable, "|")(j)) Then
                            i = i + 1
                            ListChar(i) = bAsciChar
                            Exit For
                        End If
                    Next
                End If
            Loop Until i = nbChar

            ' The codes are joined with no separator, so only the default of one character gives a
            ' string that Chr can read back.
            For j = 1 To nbChar
                outputString = outputString & CStr(ListChar(j))
            Next

        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- generating random vowel string operation failed." & "|" & ex.Message, False, False)
            'do nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' Same scheme as RandomConsonant, using the vowel table. There is no Exit For after a match,
    ''' but a code can equal at most one table entry, so i grows by at most one per draw.
    ''' </summary>
    Private Function RandomVowel(Optional ByVal nbChar As Integer = 1) As String
        'Return the string vowel random
        Dim outputString As String = Nothing

        Dim i As Integer
        Dim j As Integer
        Dim bAsciChar As Integer
        Dim ListChar(25) As Integer

        Try
            Call LogEventManagement.WriteTheLog("Random vowel: " & nbChar, InfoLabel, False, False, False)

            Do
                bAsciChar = Int((Asc("Z") - Asc("A") + 1) * Rnd() + Asc("A"))

                For j = 1 To i
                    If ListChar(j) = bAsciChar Then
                        Exit For
                    End If
                Next

                If j > i Then
                    For j = 1 To UBound(Split(VowelTable, "|"))
                        If bAsciChar = Asc(Split(VowelTable, "|")(j)) Then
                            i = i + 1
                            ListChar(i) = bAsciChar
                        End If
                    Next
                End If
            Loop Until i = nbChar

            For j = 1 To nbChar
                outputString = outputString & CStr(ListChar(j))
            Next

        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- generating random vowel string operation failed." & "|" & ex.Message, False, False)
            'do nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' Rejection sampling: raw 32-bit values at or above the largest multiple of maxValue are
    ''' redrawn, so every remainder is equally likely. For maxValue = 26 the limit is 165191049 * 26
    ''' = 4294967274, and only 22 of the 2^32 values are discarded.
    ''' </summary>
    Private Function CryptoRandomNumber(ByVal maxValue As Integer) As Integer
        'return a random integer between 0 and maxValue - 1
        If maxValue <= 0 Then Return 0

        Dim buffer As Byte() = New Byte(3) {}
        Dim limit As UInteger = (UInteger.MaxValue \ CUInt(maxValue)) * CUInt(maxValue)
        Dim value As UInteger

        Using rng As New RNGCryptoServiceProvider()
            Do
                rng.GetBytes(buffer)
                value = BitConverter.ToUInt32(buffer, 0)
            Loop While value >= limit
        End Using

        ' value is below limit, so the remainder falls in 0 to maxValue - 1.
        Return CInt(value Mod CUInt(maxValue))
    End Function

    ''' <summary>
    ''' Builds nbCharacter random letters, each with an even chance of being uppercase, then inserts
    ''' nbNumber digits at random positions. It returns Nothing when both counts are zero or
    ''' negative, or when an error occurs.
    ''' </summary>
    Public Function GetPassword(Optional ByVal nbCharacter As Integer = 5, Optional ByVal nbNumber As Integer = 5) As String
        'return new password
        Dim outputString As String = Nothing

        Dim wordChar As String
        Dim indexNum As Integer
        Dim numAsc As Integer
        Dim i As Integer

        Try
            Call LogEventManagement.WriteTheLog("Get new password: " & nbCharacter & "/" & nbNumber, InfoLabel, False, False, False)

            If nbCharacter <= 0 And nbNumber <= 0 Then Exit Try

            For i = 1 To nbCharacter
                ' Mid is 1-based, so a draw of 0 to 25 is shifted to positions 1 to 26.
                wordChar = Mid("abcdefghijklmnopqrstuvwxyz", 1 + CryptoRandomNumber(26), 1)

                ' The draw gives 1 to 6, so the values 4, 5 and 6 (half of the six) make the
                ' letter uppercase.
                If (CryptoRandomNumber(6) + 1) > 3 Then
                    outputString = outputString & UCase(wordChar)
                Else
                    outputString = outputString & wordChar
                End If
            Next

            For i = 1 To nbNumber
                ' The digit is a draw from 0 to 8.
                numAsc = CryptoRandomNumber(9)

                ' The position is in 0 to Len - 1, and an empty string gives 0. The test below
                ' therefore always takes the insert branch.
                indexNum = CryptoRandomNumber(Len(outputString))

                If indexNum >= 0 And indexNum <= Len(outputString) Then
                    ' Splits at indexNum and puts the digit between the halves. For example, "aBc"
                    ' with index 1 and digit 7 becomes "a7Bc".
                    outputString = Left(outputString, indexNum) & numAsc & Right(outputString, Len(outputString) - indexNum)
                Else
                    outputString = outputString & numAsc
                End If
            Next

            i = CryptoRandomNumber(Len(outputString))

        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- generating password operation failed." & "|" & ex.Message, False, False)
            'do nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' Builds a pronounceable name: one uppercase starting letter, then lowercase consonant/vowel
    ''' pairs. With nbSyll = 2 and a consonant start, the pattern is C+cv+cv+c. With a vowel start
    ''' it is V+vc+v, because the last pair drops its consonant.
    ''' </summary>
    Public Function GetPseudonyme(Optional ByVal nbSyll As Integer = 3, Optional ByVal startVowel As Boolean = False) As String
        'return new character random
        Dim outputString As String = Nothing

        Dim Xj As Integer
        Dim endVC As Boolean
        Dim startStr As String
        Dim consVoy As String

        Try
            Call LogEventManagement.WriteTheLog("Get new login: " & nbSyll & "/" & startVowel, InfoLabel, False, False, False)

            consVoy = Nothing

            ' Qualified with VBMath because the module has its own private Randomize function.
            ' This seeds Rnd from the clock before RandomConsonant and RandomVowel use it.
            VBMath.Randomize()
            If Not startVowel Then
                ' The helper returns a code as text, such as "66", and Chr converts it to its
                ' letter. The letter stays uppercase.
                startStr = Chr(RandomConsonant())
                endVC = True
            Else
                startStr = Chr(RandomVowel())
                endVC = False
            End If

            ' endVC is fixed by the start choice and never flips inside the loop. A consonant
            ' start always appends consonant+vowel pairs. A vowel start appends vowel+consonant
            ' pairs, except the last, which gets only a vowel.
            For Xj = 1 To nbSyll
                If Not endVC Then
                    endVC = False
                    consVoy = consVoy & LCase(Chr(RandomVowel()))
                    If Xj = nbSyll Then
                        If Not startVowel Then
                            consVoy = consVoy & LCase(Chr(RandomConsonant()))
                        End If
                    Else
                        consVoy = consVoy & LCase(Chr(RandomConsonant()))
                    End If
                Else
                    endVC = True
                    consVoy = consVoy & LCase(Chr(RandomConsonant()))
                    consVoy = consVoy & LCase(Chr(RandomVowel()))
                End If
            Next
            ' A consonant start closes with one more consonant, so the name ends on a consonant.
            If endVC And Not startVowel Then
                consVoy = consVoy & LCase(Chr(RandomConsonant()))
            End If

            outputString = startStr & consVoy

        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- generating pseudo operation failed." & "|" & ex.Message, False, False)
            'do nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' Fills 1001 random bytes from the cryptographic provider and keeps the first ten that are
    ''' ASCII digits 1 to 9 or letters, returning them as a string.
    ''' </summary>
    Private Function Randomize() As String
        'return internal random character
        Dim outputString As String = Nothing

        Dim rngchar As Byte
        Dim n As Integer
        Dim candidate As Array
        Dim bytes As Byte()
        Dim rng As RNGCryptoServiceProvider

        Try
            Call LogEventManagement.WriteTheLog("Internal randomize...", InfoLabel, False, False, False)

            n = 0
            candidate = Array.CreateInstance(GetType(Byte), 10)
            bytes = New Byte(1000) {}
            rng = New RNGCryptoServiceProvider()
            rng.GetBytes(bytes)

            For Each rngchar In bytes
                If n < 10 Then
                    ' The byte is formatted as decimal text and compared numerically: 49 to 57 are
                    ' "1" to "9" ("0" is excluded), 65 to 90 are uppercase and 97 to 122 are
                    ' lowercase.
                    If (rngchar.ToString("d") > 48 And rngchar.ToString("d") < 58) Then
                        candidate.SetValue(rngchar, n)
                        n = n + 1
                    ElseIf (rngchar.ToString("d") > 64 And rngchar.ToString("d") < 91) Then
                        candidate.SetValue(rngchar, n)
                        n = n + 1
                    ElseIf (rngchar.ToString("d") > 96 And rngchar.ToString("d") < 123) Then
                        candidate.SetValue(rngchar, n)
                        n = n + 1
                    End If
                End If
            Next

            ' If fewer than ten bytes qualify, the unfilled slots stay zero bytes in the result.
            outputString = System.Text.Encoding.ASCII.GetString(candidate)
        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- rondomizing value operation failed." & "|" & ex.Message, False, False)
            'do nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' Returns the SHA-512 digest as 128 uppercase hex characters, or Nothing when the file is
    ''' missing or cannot be read.
    ''' </summary>
    Public Function GetHashFileSHA512(ByVal theFile As String) As String
        'Return a SHA512 hash value file
        Dim outputString As String = Nothing

        Dim myStream As FileStream = Nothing

        Try
            If File.Exists(theFile) Then
                ' FileShare.ReadWrite lets the hash be taken while another process has the file
                ' open for writing.
                myStream = New FileStream(theFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite) 'Read file
                If myStream IsNot Nothing Then
                    Dim myhash As New SHA512Managed
                    ' BitConverter writes pairs such as "0A-FF", and the dashes are removed to
                    ' leave plain hex.
                    If myhash IsNot Nothing Then outputString = Replace(BitConverter.ToString(myhash.ComputeHash(myStream)), "-", "")
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- getting SHA512 hash value on file operation failed: " & ex.Message & "|" & theFile, False, False)
            'do nothing
        Finally
            If myStream IsNot Nothing Then myStream.Close()
            myStream = Nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' Returns the SHA-1 digest as 40 uppercase hex characters, or Nothing when the file is missing
    ''' or an error occurs. The file is opened without the ReadWrite sharing used by
    ''' GetHashFileSHA512.
    ''' </summary>
    Public Function GetHashFileSHA1(ByVal theFile As String) As String

        Dim fs As FileStream = Nothing
        Dim sb As String
        Dim outputString As String = Nothing

        Try

            If File.Exists(theFile) Then
                fs = File.Open(theFile, FileMode.Open, FileAccess.Read)
                If fs IsNot Nothing Then
                    Dim sh1 As New SHA1CryptoServiceProvider()
                    Dim Hash() As Byte = sh1.ComputeHash(fs)

                    sb = Nothing

                    For Each b As Byte In Hash
                        ' "X" alone drops leading zeros, so bytes below 16 get a "0" first: the
                        ' byte 10 becomes "0A", not "A". This keeps every byte two characters
                        ' wide.
                        If b < 16 Then
                            sb = sb & "0" & b.ToString("X")
                        Else
                            sb = sb & b.ToString("X")
                        End If
                    Next

                    sh1 = Nothing

                    outputString = sb
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- getting SHA1 hash value on file operation failed: " & ex.Message & "|" & theFile, False, False)
            'do nothing
        Finally
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' Same as GetHashFileSHA1 but with MD5, giving 32 uppercase hex characters.
    ''' </summary>
    Public Function GetHashFileMD5(ByVal theFile As String) As String

        Dim fs As FileStream = Nothing
        Dim sb As String
        Dim outputString As String = Nothing

        Try

            If File.Exists(theFile) Then
                fs = File.Open(theFile, FileMode.Open, FileAccess.Read)
                If fs IsNot Nothing Then
                    Dim md5hash As New MD5CryptoServiceProvider()
                    Dim Hash() As Byte = md5hash.ComputeHash(fs)

                    sb = Nothing

                    For Each b As Byte In Hash
                        If b < 16 Then
                            sb = sb & "0" & b.ToString("X")
                        Else
                            sb = sb & b.ToString("X")
                        End If
                    Next

                    md5hash = Nothing

                    outputString = sb
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- getting MD5 hash value on file operation failed: " & ex.Message & "|" & theFile, False, False)
            'do nothing
        Finally
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    Public Function GenericCrypt(theValue As String, Optional cryptValue As String = Nothing, Optional traceActivity As Boolean = False) As String
        'Return a string crypt in AES
        Dim outputString As String = theValue

        Dim aesCrypt As AEScryptData = Nothing

        Try
            ' Len of Nothing is 0, so empty or Nothing input is returned unchanged without
            ' building a cipher object.
            If Len(theValue) > 0 Then
                'Set a crypt key
                If Len(cryptValue) <= 0 Then cryptValue = System.Windows.Forms.Application.ProductName

                aesCrypt = New AEScryptData(cryptValue, traceActivity)

                If aesCrypt IsNot Nothing Then
                    ' CryptString returns Nothing on its own failure, so the result is Nothing
                    ' rather than the input when encryption fails inside the AES object.
                    outputString = aesCrypt.CryptString(theValue)
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- generic crypting value operation failed." & "|" & ex.Message, False, False)
            'do nothing
        Finally
            aesCrypt = Nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    ''' <summary>
    ''' The reverse of GenericCrypt. The passphrase, including the product-name default, must match
    ''' the one used to encrypt.
    ''' </summary>
    Public Function GenericUnCrypt(theValue As String, Optional cryptValue As String = Nothing, Optional traceActivity As Boolean = False) As String
        'Return a string uncrypted in AES
        Dim outputString As String = theValue

        Dim aesCrypt As AEScryptData = Nothing

        Try
            If Len(theValue) > 0 Then
                'Set a crypt key
                If Len(cryptValue) <= 0 Then cryptValue = System.Windows.Forms.Application.ProductName

                aesCrypt = New AEScryptData(cryptValue, traceActivity)

                If aesCrypt IsNot Nothing Then
                    ' Invalid Base64 or a wrong passphrase makes UncryptString return Nothing,
                    ' which is passed on here.
                    outputString = aesCrypt.UncryptString(theValue)
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError(InfoLabel & "- generic crypting value operation failed." & "|" & ex.Message, False, False)
            'do nothing
        Finally
            aesCrypt = Nothing
        End Try

        'Return  the value
        Return outputString
    End Function

    Public Class PasswordAdvisor

        Public Enum PasswordScore
            Blank = 0
            VeryWeak = 1
            Weak = 2
            Medium = 3
            Strong = 4
            VeryStrong = 5
            VeryVeryStrong = 6
        End Enum

        ''' <summary>
        ''' Maps length to a base score, then adds one point each for a digit, a lowercase letter,
        ''' an uppercase letter and a listed symbol. For example, "Abc12345" has length 8 (base 2),
        ''' plus digit, lowercase and uppercase, giving 5 (VeryStrong).
        ''' </summary>
        Public Shared Function CheckStrength(ByVal thePassword As String) As PasswordScore
            Dim score As PasswordScore = PasswordScore.Blank
            Dim score1 As Integer

            Try
                score1 = 1

                ' Order matters: the >= 12 case must come before >= 6. Lengths 4 and 5 match no
                ' case and keep the base of 1.
                Select Case Len(thePassword)
                    Case Is < 1
                        Return PasswordScore.Blank
                    Case Is < 4
                        Return PasswordScore.VeryWeak
                    Case Is >= 12
                        score1 = score1 + 2
                    Case Is >= 6
                        score1 += 1
                End Select

                If Regex.IsMatch(thePassword, "\d+") Then score1 += 1
                If Regex.IsMatch(thePassword, "[a-z]") Then score1 += 1
                If Regex.IsMatch(thePassword, "[A-Z]") Then score1 += 1
                ' The leading dot means the symbol must follow some other character, so a symbol
                ' only in first position adds nothing. The commas inside the brackets are
                ' themselves part of the character class.
                If Regex.IsMatch(thePassword, ".[!,@,#,$,%,^,&,*,?,_,~,-,£,(,)]") Then score1 += 1

                ' Twelve characters of all four kinds would give 7; the scale ends at VeryVeryStrong.
                score = Math.Min(score1, PasswordScore.VeryVeryStrong)
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- checking password strenght operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'Return the value
            Return score
        End Function

    End Class

    ''' <summary>
    ''' Encrypts and decrypts Unicode strings to and from Base64 with TripleDES. The key is derived
    ''' from a passphrase in the constructor.
    ''' </summary>
    Public NotInheritable Class TripleDEScryptData
        Inherits LogEventManagement.ClassLogIt

#Region "Internal crypt information"
        'TripleDes crypting algorythm
        Private TripleDes As New TripleDESCryptoServiceProvider

#End Region

        Public Sub New(ByVal theKey As String, Optional ByVal traceActivity As Boolean = False)
            'Init
            Try
                Me.logActivity = traceActivity

                Me.InfoLabel = XmlCrypt

                'Init
                TripleDes.Key = TruncateHash(StringMgnt.ReplaceExtraChar(theKey, "_"), TripleDes.KeySize \ 8)
                ' The IV comes from hashing an empty string, not the passphrase, so it does not
                ' depend on the key.
                TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- building new object operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try
        End Sub

        ''' <summary>
        ''' Returns the first keyLength bytes of the SHA-1 hash of the cleaned UTF-16 text. The
        ''' 20-byte hash is zero-padded when keyLength is larger, as with the 24-byte TripleDES key.
        ''' It returns a single zero byte on failure.
        ''' </summary>
        Private Function TruncateHash(ByVal theKey As String, ByVal keyLength As Integer) As Byte()
            'return hash value
            Dim result As Byte() = New Byte(0) {0}

            Try
                Dim sha1 As New SHA1CryptoServiceProvider()
                Dim hash As Byte() = Nothing

                If sha1 IsNot Nothing Then
                    Dim stringBytes As Byte() = Encoding.Unicode.GetBytes(StringMgnt.ReplaceExtraChar(theKey, "_"))
                    'create hash value
                    hash = sha1.ComputeHash(stringBytes)
                    'Truncate or pad the hash
                    ReDim Preserve hash(keyLength - 1)
                    'copy hash
                    result = hash
                End If

            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- truncating hash operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'return result
            Return result
        End Function

        ''' <summary>
        ''' Encodes the text as UTF-16, writes it through the encryptor into a memory stream, and
        ''' returns the ciphertext as Base64, or Nothing on error.
        ''' </summary>
        Public Function EncryptData(ByVal textToCrypt As String) As String
            'return text crypted
            Dim outputString As String = Nothing

            Try
                'Convert to encrypted value
                Dim buffer As Byte() = Encoding.Unicode.GetBytes(textToCrypt)
                'Create memory stream
                Dim Stream As New MemoryStream()
                'Define crypt stream
                Dim EncStream As New CryptoStream(Stream, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)

                'Set crypt stream
                EncStream.Write(buffer, 0, buffer.Length)
                ' Writes the padded last block. Without it the memory stream would be missing the
                ' final block.
                EncStream.FlushFinalBlock()

                'Get crypted stream to string
                outputString = Convert.ToBase64String(Stream.ToArray)
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- crypting data operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'return  the value
            Return outputString
        End Function

        ''' <summary>
        ''' Expects Base64 produced by EncryptData with the same passphrase. A wrong key or damaged
        ''' text ends in the Catch and returns Nothing.
        ''' </summary>
        Public Function DecryptData(ByVal textToDecrypt As String) As String
            'return text decrypted
            Dim outputString As String = Nothing

            Try
                'Convert into array byte
                Dim buffer As Byte() = Convert.FromBase64String(textToDecrypt)
                'Create memory stream
                Dim Stream As New MemoryStream()
                'Define crypt stream
                Dim EncStream As New CryptoStream(Stream, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)

                'Set crypt stream
                EncStream.Write(buffer, 0, buffer.Length)
                EncStream.FlushFinalBlock()

                'Get crypted stream to string
                outputString = Encoding.Unicode.GetString(Stream.ToArray)
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- decrypting data operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'return  the value
            Return outputString
        End Function

    End Class

    ''' <summary>
    ''' Derives a 16-byte AES key and IV from a passphrase and uses them for string and file
    ''' encryption. The Key and IV properties expose the same arrays that the crypt methods read.
    ''' </summary>
    Public Class AEScryptData
        Inherits LogEventManagement.ClassLogIt

#Region "Internal crypt information"
        'current crypting data
        Private _UserKey As String ' user key
        ''' <summary>
        ''' 16 bytes gives AES-128. BuildingKey overwrites both arrays in place.
        ''' </summary>
        Private _SecretKey As Byte() = New Byte(15) {} 'key
        Private _SecretIV As Byte() = New Byte(15) {} 'iv

#End Region

#Region "Internal properties"

        Public Property Key As Byte()
            Get
                Return _SecretKey
            End Get
            Set(value As Byte())
                _SecretKey = value
            End Set
        End Property

        Public Property IV As Byte()
            Get
                Return _SecretIV
            End Get
            Set(value As Byte())
                _SecretIV = value
            End Set
        End Property

#End Region

#Region "Key methods"

        ''' <summary>
        ''' Errors, including a failed key build, are caught and logged here, so construction never
        ''' throws and the object is still returned to the caller.
        ''' </summary>
        Public Sub New(ByVal theKey As String, Optional ByVal traceActivity As Boolean = False)
            'Init
            Try
                Me.logActivity = traceActivity

                Me.InfoLabel = XmlCrypt

                _UserKey = StringMgnt.ReplaceExtraChar(theKey, "_")

                ' Generate the key and IV
                If Not BuildingKey(_UserKey) Then
                    Throw New Exception("Building key operation failed.")
                End If
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- new crypt object operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try
        End Sub

        ''' <summary>
        ''' Hashes the UTF-8 passphrase with SHA-1. The first 16 hash bytes become the key, and the
        ''' same 16 in reverse order become the IV.
        ''' </summary>
        Private Function BuildingKey(ByVal strKey As String) As Boolean
            'return true if OK
            Dim outputBool As Boolean = False
            Dim encKey As UTF8Encoding
            Dim encKeyByteArray As Byte()

            Try
                ' The array has one byte per character, so GetBytes throws for any character that
                ' needs more than one UTF-8 byte. The function then returns False.
                encKeyByteArray = New Byte(strKey.Length - 1) {}

                encKey = New UTF8Encoding()

                If encKey IsNot Nothing Then
                    encKey.GetBytes(strKey, 0, strKey.Length, encKeyByteArray, 0)

                    Dim baRes As Byte()
                    Dim shaCSP As New SHA1CryptoServiceProvider()

                    baRes = shaCSP.ComputeHash(encKeyByteArray)

                    For x As Integer = 0 To 15
                        _SecretKey(x) = baRes(x)
                    Next x

                    ' Reversed copy: IV(0) = hash(15) and IV(15) = hash(0).
                    For x As Integer = 15 To 0 Step -1
                        _SecretIV(15 - x) = baRes(x)
                    Next x

                    outputBool = True
                End If
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- building key operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'Return the value
            Return outputBool
        End Function

#End Region

#Region "Function and sub cryptage"

        ''' <summary>
        ''' Reads the whole input file into memory, encrypts it with the instance key and IV, and
        ''' writes the output file. It returns True only after the streams close without error.
        ''' </summary>
        Public Function CryptFile(ByVal inputFilename As String, ByVal outputFilename As String) As Boolean
            Dim outputBool As Boolean = False

            Try
                If File.Exists(inputFilename) And Len(outputFilename) > 0 Then
                    Dim Aes1 As New System.Security.Cryptography.AesCryptoServiceProvider
                    Dim AesEnc As Security.Cryptography.ICryptoTransform = Aes1.CreateEncryptor(_SecretKey, _SecretIV)

                    Using fsInput As New FileStream(inputFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
                        Using fsEncrypted As New FileStream(outputFilename, FileMode.Create, FileAccess.Write, FileShare.None)

                            ' Disposing the CryptoStream writes the final padded block. The
                            ' nesting disposes it before fsEncrypted closes, so that block reaches
                            ' the file.
                            Using csEncrypt As New CryptoStream(fsEncrypted, AesEnc, CryptoStreamMode.Write)
                                Dim bytearrayinput(fsInput.Length - 1) As Byte
                                Dim writeLen As Integer = 0

                                writeLen = fsInput.Read(bytearrayinput, 0, fsInput.Length)

                                ' A nonzero count converts to True. An empty input skips the
                                ' write, but disposal still writes one padding block.
                                If writeLen Then
                                    csEncrypt.Write(bytearrayinput, 0, writeLen)
                                    csEncrypt.Flush()
                                End If
                            End Using
                        End Using
                    End Using

                    outputBool = True
                End If
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- crypting file operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'Return the value
            Return outputBool
        End Function

        ''' <summary>
        ''' Decrypts a file produced by CryptFile with the same key and IV. It reads through a
        ''' CryptoStream and writes only the bytes actually returned.
        ''' </summary>
        Public Function UncryptFile(ByVal inputFilename As String, ByVal outputFilename As String) As Boolean
            Dim outputBool As Boolean = False

            Try
                If File.Exists(inputFilename) And Len(outputFilename) > 0 Then
                    Dim Aes1 As New System.Security.Cryptography.AesCryptoServiceProvider
                    Dim AesDec As Security.Cryptography.ICryptoTransform = Aes1.CreateDecryptor(_SecretKey, _SecretIV)

                    Using fsinput As New FileStream(inputFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
                        Using csdecrypt As New CryptoStream(fsinput, AesDec, CryptoStreamMode.Read)
                            Using fsoutput As New FileStream(outputFilename, FileMode.Create, FileAccess.Write, FileShare.None)
                                ' The bound is the input length, which gives one spare element.
                                ' Padded plaintext is never longer than the ciphertext, so it
                                ' fits.
                                Dim bytearrayinput(CInt(fsinput.Length)) As Byte
                                Dim writelen As Integer = 0

                                writelen = csdecrypt.Read(bytearrayinput, 0, fsinput.Length)

                                If writelen > 0 Then
                                    fsoutput.Write(bytearrayinput, 0, writelen)
                                    fsoutput.Flush()
                                End If
                            End Using
                        End Using
                    End Using

                    outputBool = True
                End If
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- crypting file operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'Return the value
            Return outputBool
        End Function

        ''' <summary>
        ''' Encrypts the UTF-8 bytes of the text and returns Base64. With PKCS7 padding, "abc" (3
        ''' bytes) becomes one 16-byte block, which is 24 Base64 characters. Nothing input throws at
        ''' ToCharArray and returns Nothing.
        ''' </summary>
        Public Function CryptString(ByVal textToEncrypt As String) As String
            'Return the string crypted
            Dim outputString As String = Nothing

            Try

                Dim Aes As New System.Security.Cryptography.AesCryptoServiceProvider
                Dim Buffer() As Byte, EncryptedString As String

                Dim AesEnc As Security.Cryptography.ICryptoTransform = Aes.CreateEncryptor(_SecretKey, _SecretIV)

                EncryptedString = String.Empty

                Buffer = System.Text.Encoding.UTF8.GetBytes(textToEncrypt.ToCharArray)


                Dim MemoryStr As New System.IO.MemoryStream

                Dim CrypteStr As New System.Security.Cryptography.CryptoStream(MemoryStr, AesEnc, System.Security.Cryptography.CryptoStreamMode.Write)

                CrypteStr.Write(Buffer, 0, Buffer.Length)

                ' Must run before ToArray, or the padded final block would be missing from the
                ' output.
                CrypteStr.FlushFinalBlock()

                EncryptedString = Convert.ToBase64String(MemoryStr.ToArray)

                MemoryStr.Close()

                CrypteStr.Close()

                outputString = EncryptedString
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- crypting file operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'Return the value
            Return outputString
        End Function

        ''' <summary>
        ''' Decodes Base64 and decrypts it with the instance key and IV, returning the UTF-8 text,
        ''' or Nothing on bad Base64, a wrong key or bad padding.
        ''' </summary>
        Public Function UncryptString(ByVal textToUncrypt As String) As String
            'Return the string uncrypted
            Dim outputString As String = Nothing

            Try

                Dim Aes As New System.Security.Cryptography.AesCryptoServiceProvider
                Dim Buffer, Buffer2 As Byte()

                Dim AesDec As Security.Cryptography.ICryptoTransform = Aes.CreateDecryptor(_SecretKey, _SecretIV)

                Buffer = Convert.FromBase64String(textToUncrypt)
                ' Sized to the ciphertext length plus one, which always holds the shorter
                ' plaintext.
                ReDim Buffer2(Buffer.Length)

                Dim MemoryStr As New System.IO.MemoryStream(Buffer)

                Dim CrypteStr As New System.Security.Cryptography.CryptoStream(MemoryStr, AesDec, System.Security.Cryptography.CryptoStreamMode.Read)

                Dim readLen As Integer = CrypteStr.Read(Buffer2, 0, Buffer2.Length)

                MemoryStr.Close()

                CrypteStr.Close()

                ' Decodes only the readLen bytes returned, so the unused tail of Buffer2 is
                ' ignored.
                outputString = System.Text.Encoding.UTF8.GetString(Buffer2, 0, readLen)
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- uncrypting file operation failed." & "|" & ex.Message, False, False)
                'do nothing
            End Try

            'Return the value
            Return outputString
        End Function

#End Region

    End Class

End Module
