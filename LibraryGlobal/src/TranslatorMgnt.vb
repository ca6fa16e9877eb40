' Converts between language labels and short language codes, and fills UI lists with those labels,
' all from one fixed in-memory table that PopulateLanguageList builds on demand. The lookup
' functions accept a prebuilt table from the caller or build a new one on each call. The
' list-filling functions always build a new one. Errors are logged through ErrorListMgnt.addError
' without rethrowing, so every public function returns a fallback value (the input string or
' False) instead of raising.
Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Collections.Generic
Imports System.Web
Imports System.Windows.Forms

Friend Module TranslatorMgnt
    Private Const XmlTranslator As String = "Translator"

    ''' <summary>
    ''' Finds the label for a code by comparing both sides upper-cased, so "FR" or "fr" returns
    ''' "French". If there is no match, or the table cannot be built, the input is returned
    ''' unchanged, so "xx" returns "xx". The first matching entry wins. Passing langList lets a
    ''' caller reuse one table across many lookups.
    ''' </summary>
    Public Function GetLanguageLabel(ByVal theCode As String, Optional ByVal langList As List(Of LanguageCode) = Nothing) As String
        Dim result As String = theCode

        Try

            ' Len treats Nothing as length 0, so a Nothing or empty code skips the lookup and is
            ' returned as given.
            If Len(theCode) > 0 Then
                If langList Is Nothing Then
                    langList = New List(Of LanguageCode)
                    If PopulateLanguageList(langList) = False Then
                        Exit Try
                    End If
                End If

                For Each lang In langList
                    If lang.langCode.ToUpper = theCode.ToUpper Then
                        result = lang.langLabel
                        ' Exit Try leaves the loop at the first match, runs Finally, then returns
                        ' the label.
                        Exit Try
                    End If

                Next

            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Translator- getting language label operation failed: " & theCode & "|" & ex.Message, False, False)

        Finally
            ' langList is ByVal, so this clears only the local reference. A list the caller passed
            ' in is left intact.
            langList = Nothing

        End Try

        Return result
    End Function


    ''' <summary>
    ''' Inverse of GetLanguageLabel: finds the code whose label equals the input apart from case, so
    ''' "english" returns "en". The label must match the table's spelling exactly, and "Chinese"
    ''' yields "zh", not "zh-CHS". Unmatched or empty input is returned unchanged.
    ''' </summary>
    Public Function GetLanguageCode(ByVal theLanguage As String, Optional ByVal langList As List(Of LanguageCode) = Nothing) As String
        Dim result As String = theLanguage

        Try

            If Len(theLanguage) > 0 Then
                If langList Is Nothing Then
                    langList = New List(Of LanguageCode)
                    If PopulateLanguageList(langList) = False Then
                        Exit Try
                    End If
                End If

                For Each lang In langList
                    If lang.langLabel.ToUpper = theLanguage.ToUpper Then
                        result = lang.langCode
                        Exit Try
                    End If

                Next

            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Translator- getting language code operation failed: " & theLanguage & "|" & ex.Message, False, False)

        Finally
            langList = Nothing

        End Try

        Return result
    End Function

    ''' <summary>
    ''' Appends all 36 entries and does not clear first, so calling it twice on the same list
    ''' duplicates every entry. It returns False only when the list is Nothing or an Add throws. The
    ''' list is never reassigned despite ByRef.
    ''' </summary>
    Public Function PopulateLanguageList(ByRef langList As List(Of LanguageCode)) As Boolean
        Dim result As Boolean = False
        Try
            If langList Is Nothing Then
                Exit Try
            End If

            ' langWordReference marks the subset shown when onlyWordRef is True. Entries that do
            ' not set it keep the default of False, leaving 14 flagged entries in table order,
            ' starting with Arabic.
            langList.Add(New LanguageCode With {.langLabel = "Arabic", .langCode = "ar", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Czech", .langCode = "cs", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Danish", .langCode = "da"})
            langList.Add(New LanguageCode With {.langLabel = "German", .langCode = "de"})
            langList.Add(New LanguageCode With {.langLabel = "English", .langCode = "en", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Estonian", .langCode = "et"})
            langList.Add(New LanguageCode With {.langLabel = "Finnish", .langCode = "fi"})
            langList.Add(New LanguageCode With {.langLabel = "French", .langCode = "fr", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Dutch", .langCode = "nl"})
            langList.Add(New LanguageCode With {.langLabel = "Greek", .langCode = "el", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Hebrew", .langCode = "he"})
            langList.Add(New LanguageCode With {.langLabel = "Haitian Creole", .langCode = "ht"})
            langList.Add(New LanguageCode With {.langLabel = "Hindi", .langCode = "hi"})
            langList.Add(New LanguageCode With {.langLabel = "Hungarian", .langCode = "hu"})
            langList.Add(New LanguageCode With {.langLabel = "Indonesian", .langCode = "id"})
            langList.Add(New LanguageCode With {.langLabel = "Italian", .langCode = "it", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Japanese", .langCode = "ja", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Korean", .langCode = "ko", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Lithuanian", .langCode = "lt"})
            langList.Add(New LanguageCode With {.langLabel = "Latvian", .langCode = "lv"})
            langList.Add(New LanguageCode With {.langLabel = "Norwegian", .langCode = "no"})
            langList.Add(New LanguageCode With {.langLabel = "Polish", .langCode = "pl", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Portuguese", .langCode = "pt", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Romanian", .langCode = "ro", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Spanish", .langCode = "es", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Russian", .langCode = "ru"})
            langList.Add(New LanguageCode With {.langLabel = "Slovak", .langCode = "sk"})
            langList.Add(New LanguageCode With {.langLabel = "Slovene", .langCode = "sl"})
            langList.Add(New LanguageCode With {.langLabel = "Swedish", .langCode = "sv"})
            langList.Add(New LanguageCode With {.langLabel = "Thai", .langCode = "th"})
            langList.Add(New LanguageCode With {.langLabel = "Turkish", .langCode = "tr", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Ukranian", .langCode = "uk"})
            langList.Add(New LanguageCode With {.langLabel = "Vietnamese", .langCode = "vi"})
            langList.Add(New LanguageCode With {.langLabel = "Chinese", .langCode = "zh", .langWordReference = True})
            ' Neither Chinese variant is flagged, so they appear in the UI lists only when
            ' onlyWordRef is False.
            langList.Add(New LanguageCode With {.langLabel = "Simplified Chinese", .langCode = "zh-CHS"})
            langList.Add(New LanguageCode With {.langLabel = "Traditional Chinese", .langCode = "zh-CHT"})

            result = True

        Catch ex As Exception
            ErrorListMgnt.addError("Translator- populing language list operation failed.|" & ex.Message, False, False)

        End Try

        Return result
    End Function


    ''' <summary>
    ''' Replaces the combo's items with table labels in table order, filtered by onlyWordRef, then
    ''' selects the first item. With the default True it adds 14 labels and selects "Arabic". With
    ''' False it adds all 36.
    ''' </summary>
    Public Function SetComboLanguage(ByRef theList As ToolStripComboBox, Optional ByVal onlyWordRef As Boolean = True) As Boolean
        Dim result As Boolean = False
        Try
            If theList Is Nothing Then
                Exit Try
            End If

            ' Items are cleared before the table is built, so a later failure leaves the combo
            ' empty and the function returns False.
            theList.Items.Clear()

            Dim langList As List(Of LanguageCode) = New List(Of LanguageCode)
            If PopulateLanguageList(langList) = False Then
                Exit Try
            End If

            For Each lang In langList
                ' And evaluates both operands, but both are plain Booleans. An entry is skipped
                ' only when filtering is on and the entry is unflagged.
                If onlyWordRef And (lang.langWordReference = False) Then
                    Continue For
                End If

                theList.Items.Add(lang.langLabel)
            Next
            ' Index 0 exists because the table contains flagged entries and the loop adds at least
            ' one label in either mode.
            theList.SelectedIndex = 0

            result = True

        Catch ex As Exception
            ErrorListMgnt.addError("Translator- setting ComboList from language list operation failed: " & CStr(onlyWordRef) & "|" & ex.Message, False, False)

        End Try

        Return result
    End Function


    ''' <summary>
    ''' Same filtering and ordering as SetComboLanguage, but it fills a VB Collection and selects
    ''' nothing. Collection is 1-based, so the first label, "Arabic", is at index 1.
    ''' </summary>
    Public Function SetCollectionLanguage(ByRef theList As Collection, Optional ByVal onlyWordRef As Boolean = True) As Boolean
        Dim result As Boolean = False
        Try
            If theList Is Nothing Then
                Exit Try
            End If

            ' Cleared first so repeated calls replace the contents rather than append to them.
            theList.Clear()

            Dim langList As List(Of LanguageCode) = New List(Of LanguageCode)
            If PopulateLanguageList(langList) = False Then
                Exit Try
            End If

            For Each lang In langList
                If onlyWordRef And (lang.langWordReference = False) Then
                    Continue For
                End If

                theList.Add(lang.langLabel)
            Next

            result = True

        Catch ex As Exception
            ErrorListMgnt.addError("Translator- setting Collection from language list operation failed: " & CStr(onlyWordRef) & "|" & ex.Message, False, False)

        End Try

        Return result
    End Function


    ''' <summary>
    ''' Plain data holder for one table row: display label, short code, and the flag used by the
    ''' onlyWordRef filter.
    ''' </summary>
    Public Class LanguageCode
        Public langLabel As String
        Public langCode As String
        Public langWordReference As Boolean = False
    End Class

End Module
