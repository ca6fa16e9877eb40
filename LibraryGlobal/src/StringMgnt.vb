Imports System.Text.RegularExpressions
Imports System.Globalization

''' <summary>
''' Methods with a Try block log failures through addError and return their fallback value instead
''' of throwing.
''' </summary>
Public Module StringMgnt

#Region "Items"

    ''' <summary>
    ''' Assigned as InfoLabel by the RegularExp constructor.
    ''' </summary>
    Const _InfoLabel As String = "StrMgnt"

    ''' <summary>
    ''' Default duration initiale value
    ''' </summary>
    Public Const cDefaultZeroDuration As String = "00:00"
    ''' <summary>
    ''' Format Date English 
    ''' </summary>
    Public Const cInvertFormatDate As String = "yyyy/MM/dd"

#End Region

#Region "FormatDuration"

    ''' <summary>
    ''' Formatting duration value from the input string 
    ''' </summary>
    ''' <param name="theTime">The string to be formatted. </param>
    ''' <returns>return the formatted string.</returns> 
    ''' <remarks></remarks>
    Public Function FormatDuration(theTime As String) As String

        ' Returned for empty, colon-less or unparsable input.
        Dim theDuration As String = cDefaultZeroDuration            ' return value

        Try

            If Len(theTime) > 0 Then
                If InStr(theTime, ":") > 0 Then
                    ' Only the first two colon-separated fields are used. "#00" pads to two digits
                    ' without capping: "7:5" -> "07:05", "125:3" -> "125:03". Non-numeric parts
                    ' make CInt throw; the error is logged and "00:00" is returned.
                    theDuration = Format(CInt(Split(theTime, ":")(0)), "#00") + ":" + Format(CInt(Split(theTime, ":")(1)), "00")
                End If
            End If

        Catch ex As Exception
            addError("StrMgnt- formating duration value operation failed: " & theTime & "|" & ex.Message, False, False)
        End Try

        Return theDuration

    End Function

#End Region

#Region "TimeConvert"

    ''' <summary>
    ''' Convert time format to minutes
    ''' </summary>
    ''' <param name="theTime">the time to be converted</param>
    ''' <returns>return the converted time in minutes.</returns>
    ''' <remarks></remarks>
    Public Function TimeToMinutes(ByVal theTime As String) As Long

        Dim theMinutesTime As Long = 0

        Try

            ' Input without a colon, including Nothing, returns 0, so "90" -> 0.
            If InStr(theTime, ":") > 0 Then

                Select Case Len(theTime.Trim)

                    Case 0

                    Case 5 'HH:MM

                        ' "01:30" -> 1 * 60 + 30 = 90.
                        theMinutesTime = CInt(theTime.Substring(0, 2)) * 60 + (CInt(theTime.Substring(3, 2)))

                    Case Else

                        ' Other lengths go through Split: "1:30" -> 90, "100:00" -> 6000.
                        theMinutesTime = CInt(Split(theTime, ":")(0)) * 60 + CInt(Split(theTime, ":")(1))

                End Select

            End If

        Catch ex As Exception
            addError("StrMgnt- converting time to minutes operation failed: " & theTime & "|" & ex.Message, False, False)
        End Try

        Return theMinutesTime

    End Function

    ''' <summary>
    ''' Convert minutes to time format HH:MM
    ''' </summary>
    ''' <param name="theMinutes">the minutes to be converted</param>
    ''' <returns>return the converted minutes in HH:MM format.</returns>
    ''' <remarks></remarks>
    Public Function MinutesToTime(theMinutes As Long) As String

        Dim theTime As String = cDefaultZeroDuration

        Try

            If theMinutes > 0 Then
                ' Int floors the hours: 90 -> "01:30", 6000 -> "100:00", which TimeToMinutes reads
                ' back as 6000. Zero and negative minutes give "00:00".
                theTime = Format(Int(theMinutes / 60), "#00") + ":" + Format(theMinutes Mod 60, "00")
            End If
        Catch ex As Exception
            addError("StrMgnt- converting minutes to time operation failed: " & theMinutes & "|" & ex.Message, False, False)
        End Try

        Return theTime

    End Function

#End Region

#Region "InStr"

    ''' <summary>
    ''' Checking if the searched string is contained in the input string.
    ''' The operation can be with or without case.
    ''' </summary>
    ''' <param name="theString">the input string.</param>
    ''' <param name="theSearchString">the searched string.</param>
    ''' <param name="upperCase">true or false (default) case sensitive mode.</param>
    ''' <returns>return true or false.</returns>
    ''' <remarks></remarks>
    Public Function StrIn(theString As String, theSearchString As String, Optional upperCase As Boolean = False) As Boolean

        Dim StrExist As Boolean = False

        Try

            ' An empty or Nothing search text gives False, whereas InStr alone would report a hit
            ' at position 1.
            If Len(theString) > 0 And Len(theSearchString) > 0 Then

                ' When upperCase is True both sides are upper-cased, so the match ignores case.
                If Not upperCase Then

                    If InStr(theString, theSearchString) > 0 Then
                        StrExist = True
                    End If

                Else

                    If InStr(theString.ToUpper, theSearchString.ToUpper) > 0 Then
                        StrExist = True
                    End If

                End If

            End If

        Catch ex As Exception
            addError("StrMgnt- checking string contains string operation failed: " & theString & "|" & ex.Message, False, False)
        End Try

        Return StrExist

    End Function

#End Region

#Region "Before & After"

    ''' <summary>
    ''' Get the string value before the searched string value.
    ''' </summary>
    ''' <param name="originalStr">the input string.</param>
    ''' <param name="searchStr">the searched string.</param>
    ''' <returns>return the first string according to the searched string.</returns>
    ''' <remarks></remarks>
    Public Function StrBefore(originalStr As String, searchStr As String) As String

        Dim result As String = originalStr

        Try

            If InStr(originalStr, searchStr) > 0 Then

                ' "key=value" with "=" gives "key". A missing marker returns the whole input, not
                ' an empty string.
                result = Left(originalStr, InStr(originalStr, searchStr) - 1)

            End If

        Catch ex As Exception
            addError("StrMgnt- unable to get before string: " & originalStr & "|" & ex.Message, False, False)
        End Try


        Return result

    End Function

    ''' <summary>
    ''' Get the string value content between the two searched string values.
    ''' </summary>
    ''' <param name="originalStr">the input string.</param>
    ''' <param name="searchStr1">the first searched string.</param>
    ''' <param name="searchStr2">the second searched string.</param>
    ''' <returns>return the string value from the first searched string value, to the second searched string value.</returns>
    ''' <remarks></remarks>
    Public Function StrBetween(originalStr As String, searchStr1 As String, searchStr2 As String) As String

        Dim result As String = originalStr

        Try

            ' searchStr2 is only looked for after the first marker: "a]b[c]d" with "[" and "]"
            ' gives "c". A missing first marker searches the whole input. A missing second marker
            ' returns everything after the first.
            result = StrBefore(StrAfter(originalStr, searchStr1), searchStr2)

        Catch ex As Exception
            addError("StrMgnt- unable to get between string: " & originalStr & " - " & searchStr1 & "|" & ex.Message, False, False)
        End Try


        Return result

    End Function


    ''' <summary>
    ''' Get the string value content after the searched string value.
    ''' </summary>
    ''' <param name="originalStr">the input string.</param>
    ''' <param name="searchStr">the searched string.</param>
    ''' <returns>return the string value from the searched string value, to the end string value.</returns>
    ''' <remarks></remarks>
    Public Function StrAfter(originalStr As String, searchStr As String) As String

        Dim result As String = originalStr

        Try

            If InStr(originalStr, searchStr) > 0 Then

                ' Example: "key=value" with "=": InStr gives 4, and 9 - 4 - 1 + 1 = 5, so Right
                ' returns "value". When the marker is absent the whole input comes back unchanged.
                result = Right(originalStr, Len(originalStr) - InStr(originalStr, searchStr) - Len(searchStr) + 1)

            End If

        Catch ex As Exception
            addError("StrMgnt- unable to get after string: " & originalStr & "|" & ex.Message, False, False)
        End Try


        Return result

    End Function


    ''' <summary>
    ''' Get the last string value content after the last separetor string value.
    ''' </summary>
    ''' <param name="originalStr">the input string.</param>
    ''' <param name="theSeparator">the searched string.</param>
    ''' <returns>return the string value from the last searched string value, to the end of string value.</returns>
    ''' <remarks></remarks>
    Public Function StrLast(originalStr As String, theSeparator As String) As String

        Dim result As String = originalStr

        Try

            ' Empty or Nothing input is returned as is. Split yields one element when the
            ' separator is absent, so the whole string comes back, and a trailing separator gives
            ' "". "C:\dir\file.txt" with "\" gives "file.txt".
            If Len(originalStr) > 0 Then

                '' Split string based on the separator
                Dim theString As String() = Split(originalStr, theSeparator)

                '' Get the last chunk 
                result = theString(theString.Length - 1)

            End If

        Catch ex As Exception
            addError("StrMgnt- unable to get last string: " & theSeparator & "|" & ex.Message, False, False)
        End Try

        Return result

    End Function


    ''' <summary>
    ''' Remove the searched string from the input string.
    ''' </summary>
    ''' <param name="theStr">the input string.</param>
    ''' <param name="removedStr">the searched string.</param>
    ''' <returns>return the before and after strings from the searched string.</returns>
    ''' <remarks></remarks>
    Public Function RemoveLastStr(theStr As String, removedStr As String) As String

        Dim result As String = theStr

        Try

            If InStr(theStr, removedStr) > 0 Then

                ' The result is the text before the last occurrence, so the last separator and the
                ' chunk after it are both dropped. "a.b.c" with "." gives "a.b", and "a.b" gives
                ' "a". Earlier occurrences are put back between the chunks.
                Dim tabString() As String = Split(theStr, removedStr)

                Dim theSum As String = Nothing
                Dim k As Integer

                If tabString.Length > 2 Then
                    For k = 0 To tabString.Length - 3
                        theSum += tabString(k) & removedStr
                    Next
                End If

                theSum += tabString(tabString.Length - 2)

                result = theSum

            End If

        Catch ex As Exception
            addError("StrMgnt- unable to remove last string: " & removedStr & "|" & ex.Message, False, False)
        End Try

        Return result

    End Function

#End Region

#Region "InStr Regex"

    ''' <summary>
    ''' Identifies a regular expression match in a string, and returns the position in which it occurred.
    ''' </summary>
    ''' <param name="targetContent">A string containing a target item that we're searching for.</param>
    ''' <param name="StrRegex">Regular expression we're using to search.</param>
    ''' <param name="theRegexOptions">Regular Expression options to set (e.g., RegexOptions.IgnoreCase).</param>
    ''' <returns>returns the index of the first character in the match or -1 if no match.</returns>
    Public Function InStrRegex(targetContent As String, _
                                    StrRegex As String, Optional ByVal theRegexOptions As RegexOptions = RegexOptions.None) As Integer

        Dim theIndex As Integer = -1
        Dim TheRegEx As Regex = Nothing

        Try

            TheRegEx = New Regex(StrRegex, theRegexOptions)

            If TheRegEx.IsMatch(targetContent) Then

                ' The index is 0-based, unlike InStr which counts from 1. -1 means no match or an
                ' invalid pattern; the Regex constructor throws for the latter and the exception
                ' is caught below.
                theIndex = TheRegEx.Match(targetContent).Index

            End If

        Catch ex As Exception
            addError("StrMgnt- unable to search string from Regex: " & targetContent & "|" & ex.Message, False, False)
        Finally
            TheRegEx = Nothing
        End Try

        Return theIndex

    End Function

    ''' <summary>
    ''' Identifies a regular expression match in a string starting from position and returns the length of that match. 
    ''' </summary>
    ''' <param name="Start">Position to start matching.</param>
    ''' <param name="targetContent">A string containing a target item that we're searching for.</param>
    ''' <param name="StrRegex">Regular expression we're using to search.</param>
    ''' <param name="RegexOptions">Regular Expression options to set (e.g., RegexOptions.IgnoreCase).</param>
    ''' <returns>returns the index of the first character in the match or -1 if no match.</returns>
    Public Function InStrRegex(Start As Integer, targetContent As String, _
                                            StrRegex As String, Optional ByVal RegexOptions As RegexOptions = RegexOptions.None) As Integer

        Dim theIndex As Integer = -1
        Dim TheRegEx As Regex = Nothing

        Try

            TheRegEx = New Regex(StrRegex, RegexOptions)

            If TheRegEx.IsMatch(targetContent, Start) Then

                ' Start is a 0-based offset. The returned index counts from the start of the whole
                ' string, not from Start. A Start outside the string throws and yields -1.
                theIndex = TheRegEx.Match(targetContent, Start).Index

            End If

        Catch ex As Exception
            addError("StrMgnt- unable to find string from Regex: " & Start & " - " & targetContent & "|" & ex.Message, False, False)
        Finally
            TheRegEx = Nothing
        End Try


        Return theIndex

    End Function

#End Region

#Region "Char"

    ''' <summary>
    ''' Replace special html character (like the accent character) in the input string with ASCII value. 
    ''' </summary>
    ''' <param name="theString">the input string.</param>
    ''' <returns>return the replaced string value.</returns>
    Public Function ReplaceHtmlChar(theString As String) As String    ' replace html special char

        Dim tmpStr As String = theString

        Try

            Dim MyTable As Hashtable
            ' Values are decimal Unicode code points that ChrW turns into characters, e.g.
            ' "&eacute;" -> 233 -> "é".
            MyTable = New Hashtable
            '---------------------------------punctuation-----------------------------
            MyTable.Add("&quot;", "34") '引号
            MyTable.Add("&apos;", "39") '撇号
            MyTable.Add("&amp;", "38") '＆符号
            MyTable.Add("&lt;", "60") '小于
            MyTable.Add("&gt;", "62") '大于
            '-------------------------------------iso8859-1------------------------------
            MyTable.Add("&nbsp;", "160") '空格
            MyTable.Add("&iexcl;", "161") '竖线感叹号
            MyTable.Add("&curren;", "164") '货币
            MyTable.Add("&cent;", "162") '美分
            MyTable.Add("&pound;", "163") '英镑
            MyTable.Add("&yen;", "165") '日元
            MyTable.Add("&brvbar;", "166") '间隔竖线
            MyTable.Add("&sect;", "167") '节
            MyTable.Add("&uml;", "168") '分音符
            MyTable.Add("&copy;", "169") '版权
            MyTable.Add("&ordf;", "170") '阴性顺序指示符
            MyTable.Add("&laquo;", "171") '左双尖引号
            MyTable.Add("&not;", "172") '非
            MyTable.Add("&shy;", "173") '软连字符
            MyTable.Add("&reg;", "174") ' has been registered 注册商标
            MyTable.Add("&trade;", "8482") '商标
            MyTable.Add("&macr;", "175") '长音符
            MyTable.Add("&deg;", "176") '度
            MyTable.Add("&plusmn;", "177") '正负号
            MyTable.Add("&sup2;", "178") '二
            MyTable.Add("&sup3;", "179") '三
            MyTable.Add("&acute;", "180") '锐音符
            MyTable.Add("&micro;", "181") '微（符号）
            MyTable.Add("&para;", "182") '段落符
            MyTable.Add("&middot;", "183") '中点
            MyTable.Add("&cedil;", "184") '下加符
            MyTable.Add("&sup1;", "185") '一
            MyTable.Add("&ordm;", "186") '阳性顺序指示符
            MyTable.Add("&raquo;", "187") '右双尖引号
            MyTable.Add("&frac14;", "188") '四分之一
            MyTable.Add("&frac12;", "189") '二分之一
            MyTable.Add("&frac34;", "190") '四分之三
            MyTable.Add("&iquest;", "191") '竖线问号
            MyTable.Add("&times;", "215") '乘号
            MyTable.Add("&divide;", "247") '除号
            '--------------------------------latin-1--------------------------
            MyTable.Add("&Agrave;", "192") '带抑音符的拉丁大写字母 A
            MyTable.Add("&Aacute;", "193") '带尖音符的拉丁大写字母 A
            MyTable.Add("&Acirc;", "194") '带扬抑符的拉丁大写字母 A
            MyTable.Add("&Atilde;", "195") '带颚化符的拉丁大写字母 A
            MyTable.Add("&Auml;", "196") '带分音符的拉丁大写字母 A
            MyTable.Add("&Aring;", "197") '带上圆圈的拉丁大写字母 A
            MyTable.Add("&AElig;", "198") '拉丁大写字母 Æ
            MyTable.Add("&Ccedil;", "199") '带下加符的拉丁大写字母 C
            MyTable.Add("&Egrave;", "200") '带抑音符的拉丁大写字母 E
            MyTable.Add("&Eacute;", "201") '带尖音符的拉丁大写字母 E
            MyTable.Add("&Ecirc;", "202") '带扬抑符的拉丁大写字母 E
            MyTable.Add("&Euml;", "203") '带分音符的拉丁大写字母 E
            MyTable.Add("&Igrave;", "204") '带抑音符的拉丁大写字母 I
            MyTable.Add("&Iacute;", "205") '带尖音符的拉丁大写字母 I
            MyTable.Add("&Icirc;", "206") '带扬抑符的拉丁大写字母 I
            MyTable.Add("&Iuml;", "207") '带分音符的拉丁大写字母 I
            MyTable.Add("&ETH;", "208") '拉丁大写字母 Eth
            MyTable.Add("&Ntilde;", "209") '带颚化符的拉丁大写字母 N
            MyTable.Add("&Ograve;", "210") '带抑音符的拉丁大写字母 O
            MyTable.Add("&Oacute;", "211") '带尖音符的拉丁大写字母 O
            MyTable.Add("&Ocirc;", "212") '带扬抑符的拉丁大写字母 O
            MyTable.Add("&Otilde;", "213") '带颚化符的拉丁大写字母 O
            MyTable.Add("&Ouml;", "214") '带分音符的拉丁大写字母 O
            MyTable.Add("&Oslash;", "216") '带粗线的拉丁大写字母 O
            MyTable.Add("&Ugrave;", "217") '带抑音符的拉丁大写字母 U
            MyTable.Add("&Uacute;", "218") '带尖音符的拉丁大写字母 U
            MyTable.Add("&Ucirc;", "219") '带扬抑符的拉丁大写字母 U
            MyTable.Add("&Uuml;", "220") '带分音符的拉丁大写字母 U
            MyTable.Add("&Yacute;", "221") '带尖音符的拉丁大写字母 Y
            MyTable.Add("&THORN;", "222") '拉丁大写字母 Thorn
            MyTable.Add("&szlig;", "223") '拉丁小写字母清音 s
            MyTable.Add("&agrave;", "224") '带抑音符的拉丁小写字母 a
            MyTable.Add("&aacute;", "225") '带尖音符的拉丁小写字母 a
            MyTable.Add("&acirc;", "226") '带扬抑符的拉丁小写字母 a
            MyTable.Add("&atilde;", "227") '带颚化符的拉丁小写字母 a
            MyTable.Add("&auml;", "228") '带分音符的拉丁小写字母 a
            MyTable.Add("&aring;", "229") '带上圆圈的拉丁小写字母 a
            MyTable.Add("&aelig;", "230") '拉丁小写字母 æ
            MyTable.Add("&ccedil;", "231") '带下加符的拉丁小写字母 c
            MyTable.Add("&egrave;", "232") '带抑音符的拉丁小写字母 e
            MyTable.Add("&eacute;", "233") '带尖音符的拉丁小写字母 e
            MyTable.Add("&ecirc;", "234") '带扬抑符的拉丁小写字母 e
            MyTable.Add("&euml;", "235") '带分音符的拉丁小写字母 e
            MyTable.Add("&igrave;", "236") '带抑音符的拉丁小写字母 i
            MyTable.Add("&iacute;", "237") '带尖音符的拉丁小写字母 i
            MyTable.Add("&icirc;", "238") '带扬抑符的拉丁小写字母 i
            MyTable.Add("&iuml;", "239") '带分音符的拉丁小写字母 i
            MyTable.Add("&eth;", "240") '拉丁小写字母 eth
            MyTable.Add("&ntilde;", "241") '带颚化符的拉丁小写字母 n
            MyTable.Add("&ograve;", "242") '带抑音符的拉丁小写字母 o
            MyTable.Add("&oacute;", "243") '带尖音符的拉丁小写字母 o
            MyTable.Add("&ocirc;", "244") '带扬抑符的拉丁小写字母 o
            MyTable.Add("&otilde;", "245") '带颚化符的拉丁小写字母 o
            MyTable.Add("&ouml;", "246") '带分音符的拉丁小写字母 o
            MyTable.Add("&oslash;", "248") '带粗线的拉丁小写字母 o
            MyTable.Add("&ugrave;", "249") '带抑音符的拉丁小写字母 u
            MyTable.Add("&uacute;", "250") '带尖音符的拉丁小写字母 u
            MyTable.Add("&ucirc;", "251") '带扬抑符的拉丁小写字母 u
            MyTable.Add("&uuml;", "252") '带分音符的拉丁小写字母 u
            MyTable.Add("&yacute;", "253") '带尖音符的拉丁小写字母 y
            MyTable.Add("&thorn;", "254") '拉丁小写字母 thorn
            MyTable.Add("&yuml;", "255") '带分音符的拉丁小写字母 y
            '-----------------------------other entities-----------------------------------------
            MyTable.Add("&OElig;", "338") '拉丁大写连字 OE
            MyTable.Add("&oelig;", "339") '拉丁小写连字 oe
            MyTable.Add("&Scaron;", "352") '拉丁大写字母 S 带抑扬符
            MyTable.Add("&scaron;", "353") '拉丁小写字母 s 带抑扬符
            MyTable.Add("&Yuml;", "376") '拉丁大写字母 Y 带分音符
            MyTable.Add("&circ;", "710") '修饰字母抑扬符
            MyTable.Add("&tilde;", "732") '小波浪号
            MyTable.Add("&ensp;", "8194") 'en 空白
            MyTable.Add("&emsp;", "8195") 'em 空白
            MyTable.Add("&thinsp;", "8201") '细空白
            MyTable.Add("&zwnj;", "8204") '零宽度非连字符
            MyTable.Add("&zwj;", "8205") '零宽度连字符
            MyTable.Add("&lrm;", "8206") '从左到右标记
            MyTable.Add("&rlm;", "8207") '从右到左标记
            MyTable.Add("&ndash;", "8211") 'en 连字号
            MyTable.Add("&mdash;", "8212") 'em 连字号
            MyTable.Add("&lsquo;", "8216") '左单引号
            MyTable.Add("&rsquo;", "8217") '右单引号
            MyTable.Add("&sbquo;", "8218") '单低 9 引号
            MyTable.Add("&ldquo;", "8220") '左双引号
            MyTable.Add("&rdquo;", "8221") '右双引号
            MyTable.Add("&bdquo;", "8222") '双低 9 引号
            MyTable.Add("&dagger;", "8224") '十字架（短剑）
            MyTable.Add("&Dagger;", "8225") '双十字架（双短剑）
            MyTable.Add("&hellip;", "8230") '水平省略号
            MyTable.Add("&permil;", "8240") '千分号
            MyTable.Add("&lsaquo;", "8249") '左单尖引号
            MyTable.Add("&rsaquo;", "8250") '右单尖引号
            MyTable.Add("&euro;", "8364") '欧元符号
            '-----------------------
            Dim r As New Regex("&[a-zA-Z0-9]{2,6}\;", RegexOptions.IgnoreCase)

            ' Only named entities of 2 to 6 letters or digits match, so numeric forms such as
            ' "&#233;" are left as they are. IgnoreCase applies to the regex only. The table
            ' lookup stays case-sensitive, so "&Eacute;" gives 201 and "&eacute;" gives 233.
            If r.IsMatch(theString) Then

                ' All entities are decoded in one pass over the original text, so each entity
                ' is decoded only once: "&amp;lt;" becomes "&lt;", not "<". Entities missing
                ' from the table are left as they are.
                tmpStr = r.Replace(tmpStr, Function(m As Match) If(MyTable.ContainsKey(m.Value), CStr(ChrW(CInt(MyTable(m.Value)))), m.Value))

            End If

        Catch ex As Exception
            addError("StrMgnt- replacing Html character operation failed: " & ex.Message & "|" & theString, False, False)
        End Try

        Return tmpStr

    End Function

    ''' <summary>
    ''' Identifies a replacing character in a string, and returns the new replaced string.
    ''' </summary>
    ''' <param name="theString">A string containing character that we're searching for.</param>
    ''' <param name="newChar">New character we're using to replace.</param>
    ''' <returns>returns the new formatted string.</returns>
    Public Function ReplaceExtraChar(theString As String, Optional newChar As String = "_") As String

        Dim theReturn As String = theString

        Try

            If Len(theString) <= 0 Then
                Return theReturn
            End If

            ' The set is tab plus codes 32-47, 58-64, 91-96 and 123-255. That is everything except
            ' ASCII letters, digits and the other control characters, so line breaks are kept. Chr
            ' maps 128-255 through the system ANSI code page, so which accented letters get
            ' replaced depends on that page.
            Dim theExtraCharset As String = Chr(CInt(9)) '/t =>
            Dim theChar As Char = Nothing

            Dim k As Integer

            For k = 32 To 47
                theExtraCharset = theExtraCharset + Chr(CInt(k))
            Next

            For k = 58 To 64
                theExtraCharset = theExtraCharset + Chr(CInt(k))
            Next

            For k = 91 To 96
                theExtraCharset = theExtraCharset + Chr(CInt(k))
            Next

            For k = 123 To 255
                theExtraCharset = theExtraCharset + Chr(CInt(k))
            Next

            ' A single-character newChar that is itself in the set is replaced by itself, so it
            ' survives the later passes.
            For Each theChar In theExtraCharset
                theReturn = Replace(theReturn, CStr(theChar), newChar)
            Next

            ' The Len check is needed because an empty newChar makes the doubled search text empty
            ' too. InStr would then report a hit every time and the loop would never end. Runs
            ' collapse to one: "a - b" -> "a___b" -> "a_b". Leading and trailing replacements
            ' stay, so " a " -> "_a_".
            While Len(newChar) > 0 AndAlso InStr(theReturn, newChar + newChar) > 0
                theReturn = Replace(theReturn, newChar + newChar, newChar)
            End While

        Catch ex As Exception
            addError("StrMgnt- unable to remove extra string: " & ex.Message & "|" & theString, False, False)
        End Try

        Return theReturn

    End Function


    ''' <summary>
    ''' Format a String in case title (first string value in upper case the others in lower case).
    ''' </summary>
    ''' <param name="theString">the input string.</param>
    ''' <returns>return the in case title formatted string.</returns>
    ''' <remarks></remarks>
    Public Function TitleCase(theString As String) As String

        Dim [Return] As String = theString

        Try

            ' A one-character string is returned unchanged, not upper-cased. Only the first
            ' character is upper-cased, so "hELLO wORLD" -> "Hello world".
            If Len(theString) > 1 Then
                [Return] = Microsoft.VisualBasic.Left(theString.ToUpper, 1) + _
                    Microsoft.VisualBasic.Right(theString.ToLower, theString.Length - 1)
            End If

        Catch ex As Exception
            addError("StrMgnt- unable to case title string: " & ex.Message & "|" & theString, False, False)
        End Try

        Return [Return]

    End Function

    ''' <summary>
    ''' Create a new string from the input char.
    ''' </summary>
    ''' <param name="theChar">the input char.</param>
    ''' <param name="theNum">the number of times we want the cahr to be understood.</param>
    ''' <returns>return the new string.</returns>
    ''' <remarks></remarks>
    Public Function StringChar(theChar As String, theNum As Integer) As String ' Create a string from char

        Dim returnStr As String = Nothing

        Try
            ' A theNum of zero or less returns Nothing, not "". theChar may be longer than one
            ' character and is repeated whole: ("ab", 3) -> "ababab".
            For i As Integer = theNum To 1 Step -1
                returnStr += theChar
            Next
        Catch ex As Exception
            addError("StrMgnt- building string from char operation failed: " & theChar & "|" & ex.Message, False, False)
        End Try

        Return returnStr

    End Function

#End Region

#Region "FormatMoney"

    ''' <summary>
    ''' Formatting number value from the input string
    ''' </summary>
    ''' <param name="theValue">the value to be formatted.</param>
    ''' <param name="removeDotZero">true (default) or false.</param>
    ''' <param name="theDecimalSeparator">separator ,(default) or a dot.</param>
    ''' <returns>return the formatted number string.</returns>
    ''' <remarks></remarks>
    Public Function FormatNumString(theValue As Double, Optional removeDotZero As Boolean = True, _
                                        Optional theDecimalSeparator As String = ",") As String

        Dim theFormattedMoneyString As String = Nothing

        Try

            ' Full Ecu formatted 
            Dim nfi As New NumberFormatInfo
            ' Thousand separator
            nfi.NumberGroupSeparator = " "
            ' Decimal separator
            nfi.NumberDecimalSeparator = theDecimalSeparator
            ' Thousand regrouping
            nfi.NumberGroupSizes = New Integer() {3, 3, 3}
            ' Pay attention to the number of digit to be displayed
            nfi.NumberDecimalDigits = 1

            ' Format "n" with one decimal, space groups and the given separator: 1234567.89 -> "1
            ' 234 567,9". The last group size repeats, so {3, 3, 3} groups the same as {3}.
            theFormattedMoneyString = theValue.ToString("n", nfi)

            ' Return value with no .0 on the end ( 130.0 -> 130 )         
            If removeDotZero Then
                ' With a single decimal digit, the separator followed by "0" can only be the
                ' decimal tail: "130,0" -> "130", while "130,5" stays.
                theFormattedMoneyString = theFormattedMoneyString.Replace(nfi.NumberDecimalSeparator & "0", "")
            End If

        Catch ex As Exception
            addError("StrMgnt- unable to format String: " & theValue & "|" & ex.Message, False, False)
        End Try

        Return theFormattedMoneyString

    End Function


    ''' <summary>
    ''' Formatting file size string from the input string
    ''' </summary>
    ''' <param name="theSize">The size to be formatted. </param>
    ''' <param name="displayDetail">true, false (default).</param>
    ''' <param name="removeDotZero">true or false (default).</param>
    ''' <returns>return the formatted string with separator.</returns>
    ''' <remarks></remarks>
    Public Function FormatFileSize(theSize As Long, Optional ByVal displayDetail As Boolean = False, Optional ByVal removeDotZero As Boolean = False) As String

        Dim theFormatedString As String = Nothing       ' Add Separator to String
        Dim KB, MB, GB As Double

        Try

            ' Define Specific value of  Unit (1 024 Bit, 1024*1024 Byte and 1024*1024*1024 Byte)  
            KB = Math.Round(theSize / 1024, 1)
            ' Each unit is rounded to one decimal before the ">= 1" tests below, so 1000 bytes
            ' (0.977 KB) already counts as 1 KB.
            MB = Math.Round(theSize / 1048576, 1)
            GB = Math.Round(theSize / 1073741824, 1)

            If displayDetail Then
                ' Message numbers 50 to 53 are the unit labels from bytes up to gigabytes. Detail
                ' mode always drops ",0" and lists every unit reached, e.g. 1536 -> "1 536" with
                ' label 50, then "(1,5" with label 51 and ")". No space comes before the later
                ' labels.
                theFormatedString = FormatNumString(theSize, True) & " " & LanguageMgnt.currentLanguage.GetMessage(50, Nothing, False)

                If KB >= 1 Then
                    theFormatedString = theFormatedString & " (" & FormatNumString(KB, True) & LanguageMgnt.currentLanguage.GetMessage(51, Nothing, False)
                End If

                If MB >= 1 Then
                    theFormatedString = theFormatedString & " = " & FormatNumString(MB, True) & LanguageMgnt.currentLanguage.GetMessage(52, Nothing, False)
                End If

                If GB >= 1 Then
                    theFormatedString = theFormatedString & " = " & FormatNumString(GB, True) & LanguageMgnt.currentLanguage.GetMessage(53, Nothing, False)
                End If

                If (KB >= 1 Or MB >= 1 Or GB >= 1) Then
                    theFormatedString = theFormatedString & ")"
                End If

            Else

                ' The largest unit that reaches 1 is chosen: 1536 gives "1,5" with label 51.
                ' 3145728 gives "3,0" with label 52, or "3" when removeDotZero is set.
                If GB >= 1 Then
                    theFormatedString = FormatNumString(GB, removeDotZero) & " " & LanguageMgnt.currentLanguage.GetMessage(53, Nothing, False)
                ElseIf MB >= 1 Then
                    theFormatedString = FormatNumString(MB, removeDotZero) & " " & LanguageMgnt.currentLanguage.GetMessage(52, Nothing, False)
                ElseIf KB >= 1 Then
                    theFormatedString = FormatNumString(KB, removeDotZero) & " " & LanguageMgnt.currentLanguage.GetMessage(51, Nothing, False)
                Else
                    ' Plain bytes always drop ",0" whatever removeDotZero says, since a whole byte
                    ' count has no real decimal.
                    theFormatedString = FormatNumString(theSize) & " " & LanguageMgnt.currentLanguage.GetMessage(50, Nothing, False)
                End If

            End If

        Catch ex As Exception
            addError("StrMgnt- unable to format File size: " & theSize & "|" & ex.Message, False, False)
        Finally
            ' Assigned in Finally so a failure returns the text built so far, or Nothing if none
            ' was built.
            FormatFileSize = theFormatedString
        End Try


    End Function

#End Region

#Region "Binary to String"

    Public Function ConvertToChar(ByVal Source As String) As Char()
        ' The round trip goes through the system ANSI code page (Encoding.Default), so characters
        ' it cannot encode do not come back unchanged.
        Return CType(ConvertToString(ConvertToByte(Source)), Char())
    End Function

    Public Function ConvertToChar(ByVal Source As Byte()) As Char()
        ' Decoding uses the same system code page, so bytes written under another code page decode
        ' to other characters.
        Return System.Text.Encoding.Default.GetChars(Source)
    End Function

    Public Function ConvertToByte(ByRef Source As String) As Byte()
        Return System.Text.Encoding.Default.GetBytes(Source)
    End Function

    Public Function ConvertToByte(ByVal Source As Char()) As Byte()
        Return System.Text.Encoding.Default.GetBytes(Source)
    End Function

    Public Function ConvertToString(ByVal Source As Byte()) As String
        Return ConvertToString(ConvertToChar(Source))
    End Function

    Public Function ConvertToString(ByVal Source As Char()) As String
        Return New System.Text.StringBuilder().Insert(0, Source).ToString()
    End Function

#End Region

    ''' <summary>
    ''' The regex helpers are Shared and can be called without an instance. The constructor only
    ''' sets logActivity and InfoLabel.
    ''' </summary>
    Public Class RegularExp
        Inherits LogEventManagement.ClassLogIt

        Public Sub New(Optional ByVal activateLog As Boolean = False)

            Try

                logActivity = activateLog
                InfoLabel = _InfoLabel

            Catch ex As Exception
                addError("StrMgnt- new Exp object: " & activateLog & "|" & ex.Message, False, False)
            End Try

        End Sub

        Public Shared Function Replace(originalText As String, regularExp As String, replaceText As String) As String

            Dim theReturn As String = originalText

            Try

                Dim theExp As New Regex("")

                'Replace String that everything is inside first ``
                Dim resultReplace As String = String.Concat(originalText, "")
                resultReplace = Regex.Replace(resultReplace, regularExp, replaceText)

                'End Replace
                theExp = Nothing
                theReturn = resultReplace

            Catch ex As Exception
                addError("StrMgnt- replacing string operation failed.|" & ex.Message, False, False)
            End Try

            Return theReturn

        End Function

        Public Shared Function Split(originalText As String, regularExp As String) As Array

            Dim theReturn As Array = Nothing

            Try

                Dim theExp As New Regex("")
                ' If the pattern has capturing groups, the captured text is also placed in the
                ' array between the pieces. Nothing is returned on failure.
                Dim result() As String = Regex.Split(originalText, regularExp)
                theExp = Nothing
                theReturn = result

            Catch ex As Exception
                addError("StrMgnt- spliting string operation failed.|" & ex.Message, False, False)
            End Try

            Return theReturn

        End Function

        Public Shared Function Matches(originalText As String, regularExp As String) As ArrayList

            Dim theReturn As ArrayList = Nothing

            Try

                Dim listExtract As New ArrayList
                ' Matching ignores case. Each value is trimmed and doubled quotes collapse to one
                ' (the first literal is two quote characters). The result is an empty list when
                ' nothing matches and Nothing on failure.
                Dim colMatches As MatchCollection = Regex.Matches(originalText, regularExp, RegexOptions.IgnoreCase)

                Dim i As Integer
                For i = 0 To colMatches.Count - 1
                    listExtract.Add(colMatches(i).Value.Trim().Replace("""""", """"))
                Next

                theReturn = listExtract

            Catch ex As Exception
                addError("StrMgnt- matching string operation failed.|" & ex.Message, False, False)
            End Try

            Return theReturn

        End Function

        Public Shared Function Match(originalText As String, regularExp As String) As String

            Dim theReturn As String = originalText

            Try

                Dim match1 As New Regex("")
                Regex.Match(originalText, regularExp, RegexOptions.IgnoreCase)
                ' Without a match Value is "", so an empty string comes back. originalText is
                ' returned only when an exception is caught. All quote characters are stripped.
                theReturn = Regex.Match(originalText, regularExp, RegexOptions.IgnoreCase).Value.Replace("""", "")

            Catch ex As Exception
                addError("StrMgnt- spliting string operation failed.|" & ex.Message, False, False)
            End Try

            Return theReturn

        End Function

    End Class

End Module
