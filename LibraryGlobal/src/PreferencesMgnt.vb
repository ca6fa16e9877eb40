' Keeps application preferences in one XML file through a single shared ClassPreferences instance,
' and builds a recent-file list and saved window bounds on top of it. StartPreferences,
' ChangePrefsFile or ChangePrefsDirectory must create theAppPrefs first. Until then the
' module-level Set, Get, Del and Sav wrappers return their default or False and touch no file.
' Each wrapper delegates to a ClassPreferences method, which stores every option as an element
' named after the option under a category path, and exceptions are routed to addError instead of
' being thrown. The recent-file functions keep a five-slot array in memory, persist it under the
' RecentFiles category as File1 to File5 and redraw matching menu items on a form, while the form
' functions store position, state and bounds under a category named after each form.
Imports System.IO
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.ListViewMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.XmlDataMgnt
Imports LibraryGlobal.FileSystem
Imports System.Xml

Public Module PreferencesMgnt


    '================================================================================================================
    '   GESTION des préférences de l'application avec 
    '================================================================================================================


    Public Const XmlMainDirPrefs As String = "DefaultMainDirectory"
    ''' <summary>
    ''' Same text as the default category argument of the Set, Get and Del functions below.
    ''' </summary>
    Public Const XmlGlobal As String = "Global"
    ''' <summary>
    ''' Category holding the recent-file slots, written by SaveRecentFiles and read by
    ''' LoadRecentFiles as File1 to File5.
    ''' </summary>
    Public Const XmlRecentFile As String = "RecentFiles"

    ''' <summary>
    ''' Log label for this module and for ClassPreferences, and the prefix of the default
    ''' preferences file name built in the ClassPreferences constructor.
    ''' </summary>
    Const InfoLabel As String = "Preferences"

    ''' <summary>
    ''' Shared instance behind every wrapper. It is Nothing until one of the Start functions or
    ''' ChangePrefsFile assigns it, and Nothing again after StopPreferences.
    ''' </summary>
    Public theAppPrefs As ClassPreferences = Nothing

    ''' <summary>
    ''' Slot 0 holds the most recent entry and an empty string marks a free slot. Slot i is
    ''' persisted as option "File" &amp; (i + 1), and the array length drives every loop and range
    ''' check in the recent-file code.
    ''' </summary>
    Private recentFiles As String() = {"", "", "", "", ""}

    ''' <summary>
    ''' A logging failure becomes an error-list entry, so a broken log never stops a preferences
    ''' operation.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String, Optional forceIt As Boolean = False)
        Try
            WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            addError("Preferences- writing log value operation failed: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when no instance exists; otherwise it returns the result of SaveIt, which
    ''' receives forceSaving unchanged.
    ''' </summary>
    Public Function SavPreferences(Optional forceSaving As Boolean = False) As Boolean
        SavPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SavPreferences = theAppPrefs.SaveIt(forceSaving, Nothing, False)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- saving preferences data operation failed: " & forceSaving & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' The name reaches DeleteElement without the ReplaceExtraChar step that SetOption applies, so
    ''' callers pass the already replaced name, as the list overloads below do.
    ''' </summary>
    Public Function DelPreferences(ByVal theOption As String, Optional ByVal theCategory As String = "Global") As Boolean
        DelPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                DelPreferences = theAppPrefs.DeleteOption(theOption, theCategory)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- deleting preferences value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Stored as the text of Boolean.ToString, "True" or "False", which GetOptionCheck reads back
    ''' with CBool.
    ''' </summary>
    Public Function SetPreferences(ByVal theOption As String, ByVal theValue As Boolean, Optional ByVal theCategory As String = "Global") As Boolean
        SetPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SetPreferences = theAppPrefs.SetOption(theOption, theValue, theCategory)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- setting preferences boolean value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Stored as the integer's decimal text; GetOptionValue reads it back only when IsNumeric
    ''' accepts it.
    ''' </summary>
    Public Function SetPreferences(ByVal theOption As String, ByVal theValue As Integer, Optional ByVal theCategory As String = "Global") As Boolean
        SetPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SetPreferences = theAppPrefs.SetOption(theOption, theValue, theCategory)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- setting preferences integer value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    Public Function SetPreferences(ByVal theOption As String, Optional ByVal theValue As String = Nothing, Optional ByVal theCategory As String = "Global") As Boolean
        SetPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SetPreferences = theAppPrefs.SetOption(theOption, theValue, theCategory)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- setting preferences string value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Persists the texts that GetListVColumns returns for column 1 of a checkbox ListView as a
    ''' sub-collection. The old category/option node is deleted, each text is written as Item1,
    ''' Item2 and so on under the path category/option, and a "value" attribute on that node records
    ''' the count. For three texts that are all written, setLength ends at 4 and "value" becomes
    ''' "3". Nothing is flushed to disk here, unlike the Collection overload, and the result is that
    ''' of addAttribute.
    ''' </summary>
    Public Function SetPreferences(ByVal theOption As String, ByVal theCheckBoxesList As ListView, Optional ByVal theCategory As String = "Global", Optional ByVal addSelectedValue As Boolean = True) As Boolean
        SetPreferences = False
        Try
            ' An empty option or category, no ListView, or a ListView without checkboxes returns
            ' False with nothing written.
            If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
            If theCheckBoxesList Is Nothing Then Exit Function
            If theCheckBoxesList.CheckBoxes = False Then Exit Function

            If theAppPrefs IsNot Nothing Then
                Dim selectedTexts As List(Of String) = Nothing
                Dim setLength As Integer

                ' The block runs only when GetListVColumns reports success; otherwise the function
                ' returns False and the stored list is left as it was.
                If selectedTexts Is Nothing AndAlso GetListVColumns(selectedTexts, theCheckBoxesList, 1, addSelectedValue) Then

                    ' A failed delete, for instance when the node does not exist yet, is only
                    ' logged and the writes below still proceed.
                    If DelPreferences(ReplaceExtraChar(theOption, "_"), theCategory) = False Then logIt("Unable to delete option listV before to update it: " & theOption)

                    setLength = 1
                    Dim theCollec As String = theCategory & "/" & ReplaceExtraChar(theOption, "_")
                    For Each aSelectedText As String In selectedTexts
                        ' The counter advances only on a successful write, so a failed text leaves
                        ' no hole in the ItemN numbering and the count saved in "value" matches
                        ' the items stored.
                        If Not theAppPrefs.SetOption("Item" & setLength, aSelectedText, theCollec) Then
                            logIt("Unable to set option listV: " & setLength & "/" & aSelectedText & " - " & theCollec)
                        Else
                            setLength = setLength + 1
                        End If
                    Next
                    ' GetPreferences for a ListView reads this count to know how many ItemN
                    ' elements to visit.
                    SetPreferences = theAppPrefs.addAttribute(theCollec, "value", (setLength - 1).ToString)
                    Exit Function
                End If
            End If

        Catch ex As Exception
            addError("Preferences- setting preferences listV value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Same storage layout as the ListView overload, Item1..ItemN under category/option plus a
    ''' "value" count attribute, but filled from a Microsoft.VisualBasic.Collection. Unlike that
    ''' overload it forces a save at the end and returns the SaveIt result, ignoring the result of
    ''' addAttribute.
    ''' </summary>
    Public Function SetPreferences(ByVal theOption As String, ByVal theCategoryList As Microsoft.VisualBasic.Collection, Optional ByVal theCategory As String = "Global", Optional ByVal addSelectedValue As Boolean = True) As Boolean
        SetPreferences = False
        Try
            If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
            If theCategoryList Is Nothing Then Exit Function

            If theAppPrefs IsNot Nothing Then
                If DelPreferences(ReplaceExtraChar(theOption, "_"), theCategory) = False Then logIt("Unable to delete option Colelction before to update it: " & theOption)
                Dim setLength As Integer = 1
                Dim theCollec As String = theCategory & "/" & ReplaceExtraChar(theOption, "_")
                ' The For Each converts each member to String. A member that cannot be converted
                ' throws, and the function returns False after addError, possibly with only some
                ' items written.
                For Each aSelectedText As String In theCategoryList
                    If Not theAppPrefs.SetOption("Item" & setLength, aSelectedText, theCollec) Then
                        logIt("Unable to set option collection: " & setLength & "/" & aSelectedText & " - " & theCollec)
                    Else
                        setLength = setLength + 1
                    End If
                Next
                theAppPrefs.addAttribute(theCollec, "value", (setLength - 1).ToString)
                SetPreferences = theAppPrefs.SaveIt(True, Nothing, False)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- setting preferences collection value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' -1001 acts as a "no default" marker. With it, a missing or non-numeric option returns -1001
    ''' and nothing is written. With any other default, that value is written to the file and
    ''' returned, and the exception path also returns theValue.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, Optional ByVal theValue As Integer = -1001, Optional ByVal theCategory As String = "Global") As Integer
        GetPreferences = theValue
        Try
            If theAppPrefs IsNot Nothing Then
                GetPreferences = theAppPrefs.GetOptionValue(theOption, theValue, theCategory)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- getting preferences Integer value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored text. When the option is missing and theValue is not empty, theValue is
    ''' written and returned, and Nothing is returned if that write fails.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, ByVal theValue As String, Optional ByVal theCategory As String = "Global") As String
        GetPreferences = theValue
        Try
            If theAppPrefs IsNot Nothing Then
                GetPreferences = theAppPrefs.GetOption(theOption, theValue, theCategory)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- getting preferences string value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' A missing or empty option writes theValue and returns it; if that write fails the result is
    ''' False, not theValue. Stored text that CBool cannot convert raises inside GetOptionCheck,
    ''' which then returns False.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, ByVal theValue As Boolean, Optional ByVal theCategory As String = "Global") As Boolean
        GetPreferences = theValue
        Try
            If theAppPrefs IsNot Nothing Then
                GetPreferences = theAppPrefs.GetOptionCheck(theOption, theValue, theCategory)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- getting preferences boolean value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Reverse of the ListView SetPreferences overload. It reads the "value" count N from
    ''' category/option, then Item N down to Item1, and checks each ListView item that
    ''' GetExistItemString finds for the text; with "value" = "2" it reads Item2 then Item1. Items
    ''' are only checked, never unchecked, and texts with no matching item are ignored. It returns
    ''' True whenever an instance exists and the ListView passes the checks, even when nothing was
    ''' stored.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, ByVal theCheckBoxesList As ListView, Optional ByVal theCategory As String = "Global") As Boolean
        GetPreferences = False
        Try
            If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
            If theCheckBoxesList Is Nothing Then Exit Function
            If theCheckBoxesList.CheckBoxes = False Then Exit Function
            ' An empty ListView returns False before anything is read.
            If theCheckBoxesList.Items.Count <= 0 Then Exit Function

            If theAppPrefs IsNot Nothing Then
                Dim theCollec As String = theCategory & "/" & ReplaceExtraChar(theOption, "_")
                Dim castLength As Integer = theAppPrefs.GetAttributeInt(theCollec, "value")
                Dim SelectedText As String
                While castLength <> 0
                    SelectedText = theAppPrefs.GetOption("Item" & castLength, CStr(Nothing), theCollec)
                    If Len(SelectedText) > 0 Then
                        Dim aLvwItem As ListViewItem = GetExistItemString(theCheckBoxesList, SelectedText)
                        If aLvwItem IsNot Nothing Then aLvwItem.Checked = True
                    End If
                    castLength = castLength - 1
                End While
                GetPreferences = True
            End If
        Catch ex As Exception
            addError("Preferences- getting preferences ListV value operation failed: " & theOption & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Builds a new instance on the default file in the executable folder and, when theFile is not
    ''' empty, points it at theFile afterwards. Any previous instance is replaced without being
    ''' saved here.
    ''' </summary>
    Public Function StartPreferences(Optional traceActivity As Boolean = False, Optional ByVal theFile As String = Nothing) As Boolean
        StartPreferences = False
        Try
            ' This constructor turns AutoFileLoading on, unlike the file-path constructor used by
            ' the overload below.
            theAppPrefs = New ClassPreferences(traceActivity, False, Nothing)
            If theAppPrefs IsNot Nothing Then
                If Len(theFile) > 0 Then theAppPrefs.theXmlFile = theFile
                logIt("Allocating object to manage Preferences of program values.")
                StartPreferences = True
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- starting preferences object operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Uses the file-path constructor with fileLoading False, so AutoFileLoading is off for this
    ''' instance.
    ''' </summary>
    Public Function StartPreferences(ByVal theFile As String, Optional traceActivity As Boolean = False) As Boolean
        StartPreferences = False
        Try
            theAppPrefs = New ClassPreferences(theFile, traceActivity, False, Nothing, False)
            If theAppPrefs IsNot Nothing Then
                logIt("Allocating object to manage Preferences in file:" & theFile)
                StartPreferences = True
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- starting preferences object in file operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Only drops the shared reference and never calls SaveIt, so pending changes need
    ''' SavPreferences before this. Returns False when there was no instance.
    ''' </summary>
    Public Function StopPreferences() As Boolean
        StopPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                logIt("Stopping Preferences object.")
                theAppPrefs = Nothing
                StopPreferences = True
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- stoping Preferences object operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Moves the preferences to theFile. With no instance it starts one on that file. With a
    ''' different current file it deletes any file already at theFile and saves the in-memory
    ''' preferences there, replacing the target's former content. With the same path, compared
    ''' case-sensitively, it returns True without writing, and an empty path returns False.
    ''' </summary>
    Public Function ChangePrefsFile(ByVal theFile As String, Optional traceActivity As Boolean = False) As Boolean
        ChangePrefsFile = False
        Try
            If Len(theFile) > 0 Then
                ' A bare file name gives an empty directory here, which CreateDirectory rejects;
                ' the exception is reported and the function returns False.
                Dim theDir As String = Path.GetDirectoryName(theFile)
                If IO.Directory.Exists(theDir) = False Then
                    Directory.CreateDirectory(theDir)
                End If
                If theAppPrefs Is Nothing Then
                    ChangePrefsFile = StartPreferences(theFile, traceActivity)
                    Exit Function
                ElseIf theAppPrefs.theXmlFile <> theFile Then
                    theAppPrefs.logIt("Change Preferences file: " & theFile)
                    If IO.File.Exists(theFile) Then
                        IO.File.Delete(theFile)
                    End If
                    theAppPrefs.theXmlFile = theFile
                    ChangePrefsFile = SavPreferences(False)
                    Exit Function
                Else
                    ChangePrefsFile = True
                    Exit Function
                End If
            End If
        Catch ex As Exception
            addError("Preferences- changing Preferences file operation failed: " & theFile & "|" & ex.Message, False, True)
        End Try
    End Function

    ''' <summary>
    ''' Keeps the current file name but places it in theDir, falling back to the executable folder
    ''' when CheckPath returns nothing for theDir. With no instance the name is Preferences_ plus
    ''' the product name with special characters replaced by underscores plus .xml, the same name
    ''' the ClassPreferences constructor builds.
    ''' </summary>
    Public Function ChangePrefsDirectory(ByVal theDir As String, Optional traceActivity As Boolean = False) As Boolean
        ChangePrefsDirectory = False
        Try
            Dim theCheckedDir As String = CheckPath(theDir, False, Nothing)
            Dim theFile As String = Nothing
            If Len(theCheckedDir) <= 0 Then theCheckedDir = CheckPath(Path.GetDirectoryName(Application.ExecutablePath), False, Nothing)

            If theAppPrefs Is Nothing Then
                theFile = theCheckedDir & "Preferences_" & ReplaceExtraChar(Application.ProductName, "_") & ".xml"
                ' A file carrying the "_for_Windows" suffix is renamed to the plain name first, so
                ' the instance started by ChangePrefsFile is given that file's path.
                If IO.File.Exists(theCheckedDir & "Preferences_" & ReplaceExtraChar(Application.ProductName, "_") & "_for_Windows.xml") Then
                    RenameFile(theCheckedDir & "Preferences_" & ReplaceExtraChar(Application.ProductName, "_") & "_for_Windows.xml", theFile)
                End If
            Else
                ' With an instance, ChangePrefsFile then deletes any file of that name in the new
                ' folder and saves the current preferences into it.
                theFile = theCheckedDir & Path.GetFileName(theAppPrefs.theXmlFile)
            End If
            ChangePrefsDirectory = ChangePrefsFile(theFile, traceActivity)
        Catch ex As Exception
            addError("Preferences- changing Preferences directory operation failed: " & theDir & "|" & ex.Message, False, False)
        End Try
    End Function

#Region "Récents fichiers"

    Public Const cTagBrowser As String = "DefaultBrowser"
    Public Const cTagCheckRelease As String = "LastCheckRelease"
    Public Const cTagLastDatabase As String = "LastDatabase"

    ''' <summary>
    ''' positionRemoved is 1-based, as in the menu captions. Out-of-range positions change nothing
    ''' but still return True. After the slot is cleared, SaveRecentFiles compacts and persists the
    ''' list and the form menu is redrawn.
    ''' </summary>
    Public Function RemoveRecentFile(ByVal positionRemoved As Integer, Optional ByVal theForm As Windows.Forms.Form = Nothing) As Boolean
        RemoveRecentFile = False
        Try
            If positionRemoved > 0 And positionRemoved <= recentFiles.Length Then
                recentFiles(positionRemoved - 1) = ""
                SaveRecentFiles()
                RecentFilesToMenuForm(theForm, "FileMenuRecentFile", "FileMenuSepRecentFile")
            End If
            RemoveRecentFile = True
        Catch ex As Exception
            addError("Preferences- removing recent file position operation failed: " & positionRemoved & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Looks the entry up with onlyExisting False, so an entry whose file or folder no longer
    ''' exists can still be removed. A match on the full path or the bare file name clears that
    ''' slot, and the function returns True whether or not anything matched.
    ''' </summary>
    Public Function RemoveRecentFile(ByVal theFileRemoved As String, Optional ByVal theForm As Windows.Forms.Form = Nothing, Optional ByVal getRecentPos As Integer = -1) As Boolean
        RemoveRecentFile = False
        Try
            logIt("Remove recent file from list: [" & theFileRemoved & "]")
            Dim positionRemoved As Integer = ExistRecentFile(theFileRemoved, -1, getRecentPos, False)
            If positionRemoved <> -1 Then
                logIt("Recent file is removed from recent list.")
                recentFiles(positionRemoved) = ""
                SaveRecentFiles()
                RecentFilesToMenuForm(theForm, "FileMenuRecentFile", "FileMenuSepRecentFile")
            End If

            RemoveRecentFile = True
        Catch ex As Exception
            addError("Preferences- removing recent file operation failed: " & theFileRemoved & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored path for theFile, or Nothing when no slot matches. A first pass accepts
    ''' only entries still present on disk; with checkExit a second pass accepts any entry. An entry
    ''' whose file no longer exists is then looked for in the executable folder and in the Documents
    ''' folder.
    ''' </summary>
    Public Function GetRecentFile(ByVal theFile As String, Optional checkExit As Boolean = True, Optional ByVal getRecentPos As Integer = -1) As String
        GetRecentFile = Nothing
        Try
            Dim ExistPosition As Integer = ExistRecentFile(theFile, -1, getRecentPos)
            ' The second lookup happens only with checkExit; without it, an entry missing on disk
            ' returns Nothing.
            If ExistPosition = -1 AndAlso checkExit Then ExistPosition = ExistRecentFile(theFile, -1, getRecentPos, False)
            If ExistPosition <> -1 Then
                If checkExit Then
                    logIt("Check recent file/dir path: [" & recentFiles(ExistPosition) & "]")
                    If IO.File.Exists(recentFiles(ExistPosition)) = False Then
                        ' First relocation candidate: the executable folder as returned by
                        ' CheckPath, joined directly to the file or folder name.
                        Dim theSyncPath As String = CheckPath(Path.GetDirectoryName(Application.ExecutablePath), False, Nothing)

                        ' An entry with no file-name part, one ending in a separator, is treated
                        ' as a folder entry.
                        If Len(Path.GetFileName(recentFiles(ExistPosition))) <= 0 Then
                            If IO.Directory.Exists(recentFiles(ExistPosition)) Then
                                GetRecentFile = recentFiles(ExistPosition)
                                Exit Function
                            Else
                                ' For a folder entry, the name searched for is what StrLast takes
                                ' from the entry's directory, tried under the executable folder
                                ' and then under the Documents folder.
                                Dim theLastDir As String = StrLast(Path.GetDirectoryName(recentFiles(ExistPosition)), Path.DirectorySeparatorChar.ToString)
                                logIt("Check again recent dir path: [" & theSyncPath & theLastDir & "]")
                                If IO.Directory.Exists(theSyncPath & theLastDir) = False Then
                                    theSyncPath = GetDocumentsPath(False)
                                    If IO.Directory.Exists(theSyncPath & theLastDir) = False Then
                                        logIt("Unable to find recent dir from path: [" & theSyncPath & "]")
                                        Exit Function
                                    End If
                                End If
                                ' The relocated path replaces the slot in memory only; it reaches
                                ' the file when SaveRecentFiles next runs.
                                recentFiles(ExistPosition) = theSyncPath & theLastDir
                            End If
                        Else
                            logIt("Check again recent file path: [" & theSyncPath & Path.GetFileName(recentFiles(ExistPosition)) & "]")
                            ' Example: a stored "D:\old\notes.txt" that no longer exists becomes
                            ' the executable folder followed by "notes.txt" when that file exists
                            ' there, otherwise the Documents folder followed by "notes.txt".
                            If IO.File.Exists(theSyncPath & Path.GetFileName(recentFiles(ExistPosition))) = False Then
                                theSyncPath = GetDocumentsPath(False)
                                ' Nothing is returned only when the name is found in neither
                                ' folder and the stored path is not an existing directory.
                                If IO.File.Exists(theSyncPath & Path.GetFileName(recentFiles(ExistPosition))) = False AndAlso
                                    IO.Directory.Exists(recentFiles(ExistPosition)) = False Then
                                    logIt("Unable to find recent file from path: [" & theSyncPath & "]")
                                    Exit Function
                                End If
                            End If
                            recentFiles(ExistPosition) = theSyncPath & Path.GetFileName(recentFiles(ExistPosition))
                        End If
                    End If
                End If
                GetRecentFile = recentFiles(ExistPosition)
                Exit Function
            End If
        Catch ex As Exception
            addError("Preferences- getting recent file/dir operation failed: " & theFile & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Pushes theFile into slot 0 and shifts the others down one slot, dropping the entry in the
    ''' last slot. A copy of theFile already in the list is then cleared by CheckRecentFile inside
    ''' SaveRecentFiles when it exists on disk. With existing entries a to e stored, adding c gives
    ''' c,a,b,c,d, and after the check c,a,b,d with the last slot empty.
    ''' </summary>
    Public Function AddRecentFile(ByVal theFile As String, Optional ByVal theForm As Windows.Forms.Form = Nothing) As Boolean
        AddRecentFile = False
        Try
            For i As Integer = recentFiles.Length - 1 To 1 Step -1
                recentFiles(i) = recentFiles(i - 1)
            Next
            recentFiles(0) = theFile
            SaveRecentFiles()
            RecentFilesToMenuForm(theForm, "FileMenuRecentFile", "FileMenuSepRecentFile")

            AddRecentFile = True
        Catch ex As Exception
            addError("Preferences- adding recent file operation failed: " & theFile & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Works through the drop-down items of each top-level item of theMenu. The separator named
    ''' sepMenuName and every item whose name contains itemMenuName are hidden first, then an item
    ''' ending in a digit 1 to 5 is shown again when its slot holds an existing folder or file. The
    ''' scan stops after the first top-level menu that showed an item, the separator becomes visible
    ''' only if something was shown, and the function returns True in that case.
    ''' </summary>
    Private Function SetToMenuForm(ByRef theMenu As MenuStrip, Optional ByVal itemMenuName As String = "FileMenuRecentFile", Optional ByVal sepMenuName As String = "FileMenuSepRecentFile") As Boolean
        SetToMenuForm = False
        Try
            logIt("Set recent list to menu: " & theMenu.Items.Count)
            If theMenu Is Nothing Then Exit Function
            Dim theSepMenu As ToolStripItem = Nothing
            For Each aMenuToolStrip As ToolStripItem In theMenu.Items
                ' Each top-level item is cast to ToolStripMenuItem to reach DropDownItems; a
                ' top-level item of another type raises an exception, which ends the scan through
                ' addError.
                For Each aMenuItem As ToolStripItem In CTypeDynamic(Of ToolStripMenuItem)(aMenuToolStrip).DropDownItems
                    If aMenuItem.Name = sepMenuName Then
                        theSepMenu = aMenuItem
                        theSepMenu.Visible = False
                    ElseIf InStr(aMenuItem.Name, itemMenuName) > 0 Then
                        aMenuItem.Visible = False
                        ' Only the last character is read. Names ending in 6 to 9 still match
                        ' itemMenuName but stay hidden with five slots, and names ending in 0 fail
                        ' the range test.
                        If IsNumeric(Right(aMenuItem.Name, 1)) Then
                            Dim itemPosition As Integer = CInt(Right(aMenuItem.Name, 1))
                            If itemPosition > 0 And itemPosition <= recentFiles.Length AndAlso
                                Len(recentFiles(itemPosition - 1)) > 0 Then
                                ' Entries that no longer exist on disk stay hidden in the menu but
                                ' remain in the list.
                                If IO.Directory.Exists(recentFiles(itemPosition - 1)) Then
                                    aMenuItem.Visible = True
                                    ' A folder entry shows its path without the trailing
                                    ' separator, e.g. "&1 C:\Work" for "C:\Work\"; the ampersand
                                    ' makes the digit the menu accelerator.
                                    aMenuItem.Text = "&" & itemPosition & " " & Path.GetDirectoryName(recentFiles(itemPosition - 1))
                                    SetToMenuForm = True
                                ElseIf IO.File.Exists(recentFiles(itemPosition - 1)) Then
                                    aMenuItem.Visible = True
                                    ' Example: slot 1 holding an existing "C:\Docs\a.txt" gives
                                    ' the caption "&2 a.txt" with "C:\Docs" as tooltip.
                                    aMenuItem.Text = "&" & itemPosition & " " & Path.GetFileName(recentFiles(itemPosition - 1))
                                    aMenuItem.ToolTipText = Path.GetDirectoryName(recentFiles(itemPosition - 1))
                                    SetToMenuForm = True
                                End If
                            End If
                        End If
                    End If
                Next
                If SetToMenuForm Then Exit For
            Next
            If theSepMenu IsNot Nothing Then theSepMenu.Visible = SetToMenuForm
        Catch ex As Exception
            addError("Preferences- setting recent file to menu operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Searches a control tree for a MenuStrip, descending only into ToolStripContainer,
    ''' ToolStripPanel and ToolStripContentPanel. Type names are compared exactly, so derived types
    ''' are not matched. The search stops at the first MenuStrip for which SetToMenuForm shows an
    ''' entry.
    ''' </summary>
    Private Function RecentFilesToMenuForm(ByVal theControls As System.Windows.Forms.Control.ControlCollection, Optional ByVal itemMenuName As String = "FileMenuRecentFile", Optional ByVal sepMenuName As String = "FileMenuSepRecentFile") As Boolean
        RecentFilesToMenuForm = False
        Try
            If theControls Is Nothing Then Exit Function
            logIt("Browse controls list to look for the recent menu: " & theControls.Count)
            For Each theControl As Control In theControls
                Select Case theControl.GetType.ToString
                    Case "System.Windows.Forms.ToolStripContainer", "System.Windows.Forms.ToolStripPanel", "System.Windows.Forms.ToolStripContentPanel"
                        logIt("Browse specific content control to look for the recent menu: " & theControl.GetType.ToString)
                        If RecentFilesToMenuForm(theControl.Controls, itemMenuName, sepMenuName) Then
                            RecentFilesToMenuForm = True
                            Exit Function
                        End If

                    Case "System.Windows.Forms.MenuStrip"
                        If SetToMenuForm(CTypeDynamic(Of MenuStrip)(theControl), itemMenuName, sepMenuName) Then
                            RecentFilesToMenuForm = True
                            Exit Function
                        End If
                End Select

            Next
        Catch ex As Exception
            addError("Preferences- setting menu from recent files list operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' The form's MainMenuStrip is used when set; otherwise its controls are searched. A Nothing
    ''' form returns False, which lets the Add and Remove functions skip the menu refresh when no
    ''' form is passed.
    ''' </summary>
    Private Function RecentFilesToMenuForm(ByVal theForm As Windows.Forms.Form, Optional ByVal itemMenuName As String = "FileMenuRecentFile", Optional ByVal sepMenuName As String = "FileMenuSepRecentFile") As Boolean
        RecentFilesToMenuForm = False
        Try
            If theForm Is Nothing Then Exit Function
            If theForm.MainMenuStrip IsNot Nothing Then
                RecentFilesToMenuForm = SetToMenuForm(theForm.MainMenuStrip, itemMenuName, sepMenuName)
            Else
                RecentFilesToMenuForm = RecentFilesToMenuForm(theForm.Controls, itemMenuName, sepMenuName)
            End If

        Catch ex As Exception
            addError("Preferences- setting form menu from recent files list operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Reads File1 to File5 from the RecentFiles category into the slots, using each slot's current
    ''' value as default, then redraws the menu. The result is that of the menu refresh, so it is
    ''' False when no form is passed or no entry is shown, even though the slots were loaded.
    ''' </summary>
    Public Function LoadRecentFiles(Optional ByVal theForm As Windows.Forms.Form = Nothing) As Boolean
        LoadRecentFiles = False
        Try
            If theAppPrefs IsNot Nothing Then
                For i As Integer = 0 To recentFiles.Length - 1
                    ' The string GetPreferences writes a non-empty default back when the option is
                    ' missing, so slots filled before loading are kept in the file.
                    recentFiles(i) = GetPreferences("File" & i + 1, recentFiles(i), XmlRecentFile)
                Next
                LoadRecentFiles = RecentFilesToMenuForm(theForm, "FileMenuRecentFile", "FileMenuSepRecentFile")
            End If
        Catch ex As Exception
            addError("Preferences- loading recent files list operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Compacts the list, writes each non-empty slot and deletes the option of each empty one so no
    ''' stale FileN remains, then forces a save to disk.
    ''' </summary>
    Private Sub SaveRecentFiles()
        Try
            logIt("Saving recent file list...")
            CheckRecentFile()
            If theAppPrefs IsNot Nothing Then
                For i As Integer = 0 To recentFiles.Length - 1
                    If Len(recentFiles(i)) > 0 Then
                        SetPreferences("File" & i + 1, recentFiles(i), XmlRecentFile)
                    Else
                        DelPreferences("File" & i + 1, XmlRecentFile)
                    End If
                Next
                SavPreferences(True)
            End If
        Catch ex As Exception
            addError("Preferences- saving recent files list operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' One pass over the slots that pulls an entry into an empty slot from the slot just below it
    ''' and clears later duplicates of each entry; it returns True when anything changed. Because
    ''' each empty slot only takes its immediate successor, "", "", "x", "", "" becomes "", "x", "",
    ''' "", "" after one pass.
    ''' </summary>
    Private Function CheckRecentFile() As Boolean
        CheckRecentFile = False
        Dim i As Integer = 0
        Try
            logIt("Checking recent files list...")
            Dim ExistPosition As Integer
            ' The loop stops one slot short of the end because each step reads slot i + 1.
            For i = 0 To recentFiles.Length - 2
                If Len(recentFiles(i)) <= 0 Then
                    recentFiles(i) = recentFiles(i + 1)
                    recentFiles(i + 1) = ""
                    CheckRecentFile = True
                Else
                    ' Duplicates are found with onlyExisting left True, so a repeated entry that
                    ' no longer exists on disk is not cleared.
                    ExistPosition = ExistRecentFile(recentFiles(i), i, -1)
                    If ExistPosition >= 0 And ExistPosition <> i And ExistPosition < recentFiles.Length Then
                        recentFiles(ExistPosition) = ""
                        CheckRecentFile = True
                    End If
                End If

            Next
        Catch ex As Exception
            addError("Preferences- checking recent files list operation failed: " & i & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Returns the 0-based slot whose entry matches theFile, or -1. Unless onlyExisting is False,
    ''' only entries that still exist on disk can match. The comparison ignores case and the spaces
    ''' around theFile. exceptPosition skips one slot. getRecentPos limits the search to one slot,
    ''' and if that slot does not match, the search is repeated over all slots.
    ''' </summary>
    Private Function ExistRecentFile(ByVal theFile As String, Optional ByVal exceptPosition As Integer = -1, Optional ByVal getRecentPos As Integer = -1, Optional ByVal onlyExisting As Boolean = True) As Integer
        ExistRecentFile = -1
        Try
            logIt("Looking for recent file/dir: [" & theFile & "] " & getRecentPos)
            If Len(theFile) > 0 Then
                ' Example: theFile " report.txt " becomes "REPORT.TXT" and matches a slot holding
                ' "C:\Data\Report.TXT" through its file name. Stored entries are upper-cased but
                ' not trimmed.
                Dim theUpFile As String = theFile.ToUpper.Trim
                For i As Integer = 0 To recentFiles.Length - 1
                    If exceptPosition <> i Then
                        ' The empty Then branch skips every slot except getRecentPos when a
                        ' position is forced.
                        If getRecentPos >= 0 And getRecentPos <> i Then
                        ElseIf Len(recentFiles(i)) > 0 Then
                            If Len(Path.GetFileName(recentFiles(i))) <= 0 Then
                                If Not onlyExisting OrElse IO.Directory.Exists(recentFiles(i)) Then
                                    ' A folder entry such as "C:\Work\" also matches "c:\work",
                                    ' its path without the trailing separator.
                                    If recentFiles(i).ToUpper = theUpFile Or
                                        Path.GetDirectoryName(recentFiles(i).ToUpper) = theUpFile Then
                                        ExistRecentFile = i
                                        Exit Function
                                    End If
                                End If
                            ElseIf Not onlyExisting OrElse IO.File.Exists(recentFiles(i)) Then
                                If recentFiles(i).ToUpper = theUpFile Or
                                        Path.GetFileName(recentFiles(i).ToUpper) = theUpFile Then
                                    ExistRecentFile = i
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                Next
                logIt("Unable to find recent file/dir.")
                If getRecentPos >= 0 Then
                    logIt("Looking for recent file/dir without forced position: " & getRecentPos)
                    ' The retry runs without a forced position, so it happens at most once.
                    ExistRecentFile = ExistRecentFile(theFile, exceptPosition, -1, onlyExisting)
                End If
            End If
        Catch ex As Exception
            addError("Preferences- existing check recent files list operation failed: " & ex.Message & "|" & theFile, False, False)
        End Try
    End Function

#End Region

#Region "Form Size"

    ''' <summary>
    ''' Stores the window under a category named after theForm: its StartPosition, its WindowState
    ''' unless minimized, and Top, Left, Width and Height only in the Normal state. Values that do
    ''' not apply are deleted, so a minimized window is not restored minimized and a maximized one
    ''' keeps no stale bounds. The function ends with a forced save.
    ''' </summary>
    Public Function SaveFormSizePrefs(ByVal theForm As System.Windows.Forms.Form) As Boolean
        SaveFormSizePrefs = False
        Try
            If theForm IsNot Nothing AndAlso theAppPrefs IsNot Nothing Then
                'Sauvegarder l'etat de la fenêtre
                theAppPrefs.logIt(theForm.Name & ": Size form recording...")
                SetPreferences("Position", theForm.StartPosition.ToString, theForm.Name)
                If theForm.WindowState <> FormWindowState.Minimized Then
                    SetPreferences("State", theForm.WindowState.ToString, theForm.Name)
                Else
                    DelPreferences("State", theForm.Name)
                End If
                If theForm.WindowState = FormWindowState.Normal Then
                    SetPreferences("Top", theForm.Top.ToString, theForm.Name)
                    SetPreferences("Left", theForm.Left.ToString, theForm.Name)
                    SetPreferences("Width", theForm.Width.ToString, theForm.Name)
                    SetPreferences("Height", theForm.Height.ToString, theForm.Name)
                Else
                    DelPreferences("Top", theForm.Name)
                    DelPreferences("Left", theForm.Name)
                    DelPreferences("Width", theForm.Name)
                    DelPreferences("Height", theForm.Name)
                End If
                SaveFormSizePrefs = SavPreferences(True)
            End If
        Catch ex As Exception
            addError("Preferences- saving Preferences Form size operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Restores the state and, in the Normal state, the bounds saved by SaveFormSizePrefs, using
    ''' the form's current values as defaults, which the Get functions write back when missing.
    ''' StartPosition is not read back here.
    ''' </summary>
    Public Function LoadFormSizePrefs(ByVal theForm As System.Windows.Forms.Form) As Boolean
        LoadFormSizePrefs = False
        Try
            If theForm IsNot Nothing AndAlso theAppPrefs IsNot Nothing Then
                'Récupérer l'état de la fenêtre
                Dim theState As FormWindowState
                ' A missing State writes the current state as default; text that Enum.TryParse
                ' cannot parse leaves WindowState unchanged.
                If [Enum].TryParse(GetPreferences("State", theForm.WindowState.ToString, theForm.Name), theState) Then theForm.WindowState = theState
                If theForm.WindowState = FormWindowState.Normal Then
                    theAppPrefs.logIt(theForm.Name & ": Screens count=" & Screen.AllScreens.Length & ". First Screen Height=" & Screen.PrimaryScreen.WorkingArea.Height & " Width=" & Screen.PrimaryScreen.WorkingArea.Width)
                    theForm.Top = GetPreferences("Top", theForm.Top, theForm.Name)
                    theForm.Left = GetPreferences("Left", theForm.Left, theForm.Name)
                    theForm.Width = GetPreferences("Width", theForm.Width, theForm.Name)
                    theForm.Height = GetPreferences("Height", theForm.Height, theForm.Name)
                    theAppPrefs.logIt(theForm.Name & ": Form Top=" & theForm.Top & " Left=" & theForm.Left)
                    ' On a single screen, a Top or Left past the primary working area is pulled
                    ' back by one working-area height or width. Example: with a working area 1040
                    ' high, a saved Top of 1200 becomes 160. With more than one screen the saved
                    ' position is kept as is.
                    If (theForm.Top > Screen.PrimaryScreen.WorkingArea.Height Or theForm.Left > Screen.PrimaryScreen.WorkingArea.Width) And
                   Screen.AllScreens.Length <= 1 Then
                        If theForm.Top > Screen.PrimaryScreen.WorkingArea.Height Then theForm.Top = theForm.Top - Screen.PrimaryScreen.WorkingArea.Height
                        If theForm.Left > Screen.PrimaryScreen.WorkingArea.Width Then theForm.Left = theForm.Left - Screen.PrimaryScreen.WorkingArea.Width
                    End If
                End If
                LoadFormSizePrefs = True
            End If
        Catch ex As Exception
            addError("Preferences- loading Preferences Form size operation failed.|" & ex.Message, False, False)
        End Try
    End Function

#End Region

#Region "Class"

    ''' <summary>
    ''' XmlMgnt subclass whose options are elements, named after the option with special characters
    ''' turned into underscores by ReplaceExtraChar, below a category path. The Get methods write
    ''' their default back when an option is missing.
    ''' </summary>
    Public Class ClassPreferences

        Inherits XmlMgnt

        ''' <summary>
        ''' Targets Preferences_ plus the product name plus .xml in the executable folder, with
        ''' automatic loading on and automatic saving off, and creates a default root; a failure
        ''' there is only logged.
        ''' </summary>
        Public Sub New(Optional traceActivity As Boolean = False, Optional backupFileBefore As Boolean = False, Optional ByVal backupFolder As String = Nothing)
            MyBase.New(False, False, Nothing)

            Try
                logActivity = traceActivity
                Me.InfoLabel = LibraryGlobal.PreferencesMgnt.InfoLabel
                AutoFileLoading = True
                AutoFileSaving = False
                backupBeforeSaving = backupFileBefore
                backupFolderTarget = backupFolder

                theXmlFile = CheckPath(Path.GetDirectoryName(Application.ExecutablePath), False, Nothing) & InfoLabel & "_" & ReplaceExtraChar(Application.ProductName, "_") & ".xml"
                If CreateDefaultRoot(Nothing) = False Then
                    logIt("Unable to create default Preference Xml root.")
                End If
            Catch ex As Exception
                addError(InfoLabel & "- building object operation failed.|" & ex.Message, False, True)
            End Try
        End Sub

        ''' <summary>
        ''' Targets theFile. When it exists, it is backed up first only if backupFileBefore is set
        ''' and a backup folder is given, and the root receives a "created" attribute from Created
        ''' when it has none; otherwise a default root is created.
        ''' </summary>
        Public Sub New(ByVal theFile As String, Optional traceActivity As Boolean = False, Optional backupFileBefore As Boolean = False, Optional ByVal backupFolder As String = Nothing, Optional ByVal fileLoading As Boolean = False)
            MyBase.New(False, False, Nothing)

            Try
                logActivity = traceActivity
                Me.InfoLabel = LibraryGlobal.PreferencesMgnt.InfoLabel
                AutoFileLoading = fileLoading 'Pas d'autoload pour offrir la possiblité de créer un fichier temporaire pour la conversion
                AutoFileSaving = False
                theXmlFile = theFile
                backupBeforeSaving = backupFileBefore
                backupFolderTarget = backupFolder

                If IO.File.Exists(theFile) Then
                    If backupFileBefore And Len(backupFolderTarget) > 0 Then
                        BackupFile(theFile, "sav", True, False, backupFolderTarget, Nothing)
                    End If
                    If Len(GetAttribute("/Root/", "created")) <= 0 Then
                        SetAttribute("/Root/", "created", Created.ToString)
                    End If
                ElseIf CreateDefaultRoot(Nothing) = False Then
                    logIt("Unable to create default Preference Xml root in file.")
                End If

            Catch ex As Exception
                addError(InfoLabel & "- building object operation failed: " & ex.Message & "|" & theFile, False, True)
            End Try
        End Sub

        ''' <summary>
        ''' Rejects an empty option or category, and a category for which isPathExist returns a
        ''' negative value, returning False without writing. The element name goes through
        ''' ReplaceExtraChar, the same step the readers use, so writes and reads of names with
        ''' special characters meet on the same element.
        ''' </summary>
        Public Function SetOption(ByVal theOption As String, ByVal theValue As String, Optional ByVal theCategory As String = "Global") As Boolean
            SetOption = False
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
                If isPathExist(theCategory, True, Nothing) < 0 Then Exit Function

                SetOption = addElement(theCategory, ReplaceExtraChar(theOption, "_"), theValue, True)
            Catch ex As Exception
                addError(InfoLabel & "- setting option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        Public Function SetOption(ByVal theOption As String, ByVal theValue As Boolean, Optional ByVal theCategory As String = "Global") As Boolean
            SetOption = False
            Try
                SetOption = SetOption(theOption, theValue.ToString, theCategory)
            Catch ex As Exception
                addError(InfoLabel & "- setting boolean option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        Public Function SetOption(ByVal theOption As String, ByVal theValue As Integer, Optional ByVal theCategory As String = "Global") As Boolean
            SetOption = False
            Try
                SetOption = SetOption(theOption, theValue.ToString, theCategory)
            Catch ex As Exception
                addError(InfoLabel & "- setting integer option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        ''' <summary>
        ''' Writes the non-blank entries as theOption1, theOption2 and so on; blanks are skipped
        ''' without using up a number, so the sequence has no gaps for the list reader below.
        ''' Returns True even if some writes fail.
        ''' </summary>
        Public Function SetOption(ByVal theOption As String, ByVal theList As List(Of String), Optional theCategory As String = "Global") As Boolean
            SetOption = False
            Try
                Dim theValue As String
                Dim itemPos As Integer = 1
                For Each theValue In theList
                    If Len(Trim(theValue)) > 0 Then
                        SetOption(theOption & itemPos, theValue, theCategory)
                        itemPos = itemPos + 1
                    End If
                Next
                SetOption = True
            Catch ex As Exception
                addError(InfoLabel & "- setting list option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        ''' <summary>
        ''' Reads the element's inner text. When the option is missing and theValue is not empty,
        ''' the default is written and returned, or Nothing if that write fails. An empty default is
        ''' returned without writing.
        ''' </summary>
        Public Function GetOption(ByVal theOption As String, Optional ByVal theValue As String = Nothing, Optional ByVal theCategory As String = "Global") As String
            GetOption = theValue
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function

                ' The category passes through CheckPath and is joined directly to the converted
                ' option name to form the node path.
                Dim theNode As XmlNode = GetNode(CheckPath(theCategory, False, Nothing) & ReplaceExtraChar(theOption, "_"))

                If theNode IsNot Nothing Then
                    GetOption = theNode.InnerText
                    Exit Function
                ElseIf Len(theValue) > 0 Then
                    If SetOption(theOption, theValue, theCategory) = False Then
                        GetOption = Nothing
                        Exit Function
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- getting option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        ''' <summary>
        ''' Same pattern for integers, with -1001 meaning "no default". Stored text that IsNumeric
        ''' rejects counts as missing, and the default is written unless it is -1001. Example: a
        ''' stored "abc" with default 10 calls SetOption with 10 and returns 10.
        ''' </summary>
        Public Function GetOptionValue(ByVal theOption As String, Optional ByVal theValue As Integer = -1001, Optional ByVal theCategory As String = "Global") As Integer
            GetOptionValue = theValue
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function

                Dim theNode As XmlNode = GetNode(CheckPath(theCategory, False, Nothing) & ReplaceExtraChar(theOption, "_"))

                If theNode IsNot Nothing AndAlso IsNumeric(theNode.InnerText) Then
                    GetOptionValue = CInt(theNode.InnerText.ToString)
                    Exit Function
                ElseIf theValue <> -1001 Then
                    SetOption(theOption, theValue, theCategory)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- getting value option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        ''' <summary>
        ''' Starts from False rather than theValue, so an exception, including CBool rejecting
        ''' stored text, returns False. A missing or empty element writes theValue and returns it
        ''' only if the write succeeds.
        ''' </summary>
        Public Function GetOptionCheck(ByVal theOption As String, Optional ByVal theValue As Boolean = False, Optional ByVal theCategory As String = "Global") As Boolean
            GetOptionCheck = False
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function

                Dim theNode As XmlNode = GetNode(CheckPath(theCategory, False, Nothing) & ReplaceExtraChar(theOption, "_"))

                If theNode IsNot Nothing AndAlso Len(theNode.InnerText) > 0 Then
                    GetOptionCheck = CBool(theNode.InnerText)
                    Exit Function
                ElseIf SetOption(theOption, theValue.ToString, theCategory) Then
                    GetOptionCheck = theValue
                    Exit Function
                End If
            Catch ex As Exception
                addError(InfoLabel & "- getting check option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        ''' <summary>
        ''' Reads theOption1, theOption2 and so on until the first missing or empty one and appends
        ''' them to theList. The list is not cleared and must already exist; a Nothing list raises
        ''' and returns False. Example: Color1 "red", Color2 "blue" and no Color3 append two items.
        ''' The "" default means nothing is written while probing.
        ''' </summary>
        Public Function GetOption(ByVal theOption As String, ByRef theList As List(Of String), Optional theCategory As String = "Global") As Boolean
            GetOption = False
            Try
                Dim theValue As String
                Dim itemPos As Integer = 1
                While True
                    theValue = GetOption(theOption & itemPos, "", theCategory)
                    If Len(theValue) > 0 Then
                        theList.Add(theValue)
                        itemPos = itemPos + 1
                    Else : Exit While
                    End If
                End While
                GetOption = True
            Catch ex As Exception
                addError(InfoLabel & "- getting list option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

        ''' <summary>
        ''' Returns False for an empty option or category; otherwise the result of DeleteElement for
        ''' that category and name.
        ''' </summary>
        Public Function DeleteOption(ByVal theOption As String, Optional ByVal theCategory As String = "Global") As Boolean
            DeleteOption = False
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
                DeleteOption = DeleteElement(theCategory, theOption)
            Catch ex As Exception
                addError(InfoLabel & "- deleting option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

    End Class

#End Region

End Module
