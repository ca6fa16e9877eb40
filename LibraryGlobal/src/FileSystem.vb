Imports System.IO

''' <summary>
''' Every public member catches its own exceptions, logs them through ErrorListMgnt and returns
''' a fallback value (False, -1, 0, Nothing or the trimmed path) rather than throwing.
''' Informational lines use InfoLabel and error lines carry the "FS-" prefix.
''' </summary>
Public Module FileSystem
    ' default label to use in log for this module
    Private Const InfoLabel As String = "FS"

#Region "File Dates"
    ' --------------------------------------------------------------------
    ' Get 3 file dates values as Strings in theResult array(this array  
    ' must be sized to contains at least 3 items)
    ' --------------------------------------------------------------------
    Public Function GetFileDates(ByRef theResult As String(), theFileName As String) As Boolean
        Dim bResult As Boolean = False
        Try
            ' Slots are filled in the order creation, last write, last access. A shorter array
            ' gets only the leading values, and a missing file leaves the array untouched. The
            ' strings follow the current culture's date format.
            If File.Exists(theFileName) Then
                If theResult.Length >= 1 Then
                    theResult(0) = File.GetCreationTime(theFileName).ToString()
                End If
                If theResult.Length >= 2 Then
                    theResult(1) = File.GetLastWriteTime(theFileName).ToString()
                End If
                If theResult.Length >= 3 Then
                    theResult(2) = File.GetLastAccessTime(theFileName).ToString()
                End If
                bResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- getting file dates operation failed: " & ex.Message & "|" & theFileName, False, False) ' log error.
        End Try

        Return bResult
    End Function

    ' --------------------------------------------------------------------
    ' Get 3 file dates values as Date in theResult array(this array  
    ' must be sized to contains at least 3 items)
    ' --------------------------------------------------------------------
    Public Function GetFileDates(ByRef theResult As Date(), theFileName As String) As Boolean
        Dim bResult As Boolean = False
        Try
            ' This follows the same order and length rules as the String overload, but the
            ' values stay as Date so callers can compare them.
            If File.Exists(theFileName) Then
                If theResult.Length >= 1 Then
                    theResult(0) = File.GetCreationTime(theFileName)
                End If
                If theResult.Length >= 2 Then
                    theResult(1) = File.GetLastWriteTime(theFileName)
                End If
                If theResult.Length >= 3 Then
                    theResult(2) = File.GetLastAccessTime(theFileName)
                End If
                bResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- getting file date values operation failed: " & ex.Message & "|" & theFileName, False, False) ' log error.
        End Try

        Return bResult
    End Function

    ' ----------------------------------------
    ' Get File Size
    '     returns the size as Long (in bytes)
    ' ----------------------------------------
    Public Function GetFileSize(theFileName As String) As Long
        ' -1 marks a missing file or a failure, which keeps it distinct from a real
        ' zero-length file.
        Dim lngFileSZ As Long = -1

        Try
            If File.Exists(theFileName) Then
                Dim aFile As System.IO.FileInfo

                aFile = New System.IO.FileInfo(theFileName)
                lngFileSZ = aFile.Length
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- getting file size operation failed: " & ex.Message & "|" & theFileName, False, False)
        End Try

        Return lngFileSZ
    End Function
#End Region

#Region "File handling"
    ' --------------------------------------------------------------------
    ' Create a new file even if it exists
    ' --------------------------------------------------------------------
    Public Function CreateNewFile(theFileName As String) As Boolean
        Dim bResult As Boolean = False
        Dim theFile As FileStream = Nothing

        Try
            theFile = GetNewFile(theFileName)
            If theFile IsNot Nothing Then
                ' The stream is closed at once so no handle stays open on the new file.
                theFile.Close()
                bResult = True
            End If
            theFile = Nothing
        Catch ex As Exception
            ErrorListMgnt.addError("FS- creating new file operation failed: " & ex.Message & "|" & theFileName, False, False)
        End Try
        Return bResult
    End Function

    ' --------------------------------------------------------------------
    ' Get a new File object (return a FileStream)
    ' --------------------------------------------------------------------
    Public Function GetNewFile(theFileName As String) As FileStream
        Dim aFile As FileStream = Nothing
        Try
            ' An empty name returns Nothing without logging. A Nothing name fails on .Length
            ' and is logged.
            If theFileName.Length <= 0 Then Exit Function
            ' File.Create truncates an existing file to zero length, which is why
            ' CreateNewFile works "even if it exists".
            aFile = File.Create(theFileName)
        Catch ex As Exception
            ErrorListMgnt.addError("FS- creating new file stream operation failed: " & ex.Message & "|" & theFileName, False, False)
        End Try
        Return aFile
    End Function

    ' --------------------------------------------------------------------
    ' get a temp file name in the TMP space from Windows environnement
    ' vars 
    ' --------------------------------------------------------------------
    Public Function GetTempFile(Optional theExt As String = ".tmp") As String
        Dim theTempFile As String = Nothing
        Try
            ' The loop stops once a name is built, or after a pass that builds none. TEMP is read only when TMP is not
            ' defined at all, not when TMP points to a missing folder.
            While Len(theTempFile) <= 0
                Dim theHash As IDictionary = Environment.GetEnvironmentVariables
                If theHash.Contains("TMP") Then
                    If Directory.Exists(theHash("TMP").ToString) Then
                        ' The name is the TMP folder with a trailing separator, then a
                        ' pseudonym, then the current millisecond (0-999), then theExt.
                        theTempFile = CheckPath(theHash("TMP").ToString) & CryptMgt.GetPseudonyme(3, False) & Date.Now.Millisecond() & theExt
                    End If
                Else
                    If theHash.Contains("TEMP") Then
                        If Directory.Exists(theHash("TEMP").ToString) Then
                            theTempFile = CheckPath(theHash("TEMP").ToString) & CryptMgt.GetPseudonyme(3, False) & Date.Now.Millisecond() & theExt
                        End If
                    End If
                End If
                If Len(theTempFile) <= 0 Then Exit While
            End While
        Catch ex As Exception
            ErrorListMgnt.addError("FS- getting temporary file operation failed." & "|" & ex.Message, False, False)
        End Try
        Return theTempFile
    End Function

    ' --------------------------------------------------------------------
    ' Rename file extension:
    '    the existing file extension will be replaced with the given
    '    theExt parameter
    ' --------------------------------------------------------------------
    Public Function RenameFileExtension(theFile As String, Optional theExt As String = "old") As Boolean
        Dim bResult As Boolean = False
        Try
            If File.Exists(theFile) Then
                Dim thePath As String = CheckPath(Path.GetDirectoryName(theFile), , pathSeparator:=Path.DirectorySeparatorChar)
                ' Dots are stripped from theExt, so "old" and ".old" both turn "report.txt"
                ' into "report.old".
                Dim newFile As String = Path.GetFileNameWithoutExtension(theFile) & "." & theExt.Replace(".", "")
                ' RenameFile throws when the target name already exists, so any file already
                ' holding the new name is deleted first and its content is lost.
                If File.Exists(thePath & newFile) Then
                    FileIO.FileSystem.DeleteFile(thePath & newFile)
                End If
                ' The second argument must be a bare file name, so the file keeps its folder.
                FileIO.FileSystem.RenameFile(theFile, newFile)
                LogEventManagement.WriteTheLog("Rename file extension: " & newFile, InfoLabel, False, False, False)
                bResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- renaming file extension operation failed: " & ex.Message & "|" & theFile & "\" & theExt, False, False)
        End Try

        Return bResult
    End Function

    ' --------------------------------------------------------------------
    ' Rename file
    ' --------------------------------------------------------------------
    Public Function RenameFile(thePreviousFile As String, theNewFile As String) As Boolean
        Dim bResult As Boolean = False
        Try
            If File.Exists(thePreviousFile) Then
                Dim thePath As String = CheckPath(Path.GetDirectoryName(thePreviousFile), , pathSeparator:=Path.DirectorySeparatorChar)
                ' Only the name part of theNewFile is used. Any folder in it is ignored and
                ' the file never moves to another folder.
                Dim newFile As String = Path.GetFileName(theNewFile)
                If File.Exists(thePath & newFile) Then
                    FileIO.FileSystem.DeleteFile(thePath & newFile)
                End If
                FileIO.FileSystem.RenameFile(thePreviousFile, newFile)
                LogEventManagement.WriteTheLog("Rename file to: " & newFile, InfoLabel, False, False, False)
                bResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- renaming file operation failed: " & ex.Message & "|" & thePreviousFile, False, False)
        End Try

        Return bResult
    End Function

    ' --------------------------------------------------------------------
    ' Rota a source file and keep backup version: create the new backup
    ' with given number (so it will existings rotated files); depending
    ' on given number, it will keep or remove old rotation files. 
    '
    ' In order to save a backup file named: 
    ' [Source Filename without Extension] & "_" & [theExt if needed] & [Suffix if used] & [Extension] 
    ' 
    ' With:
    '   - theExt parameter to specified a backup extension
    ' 
    ' With:
    '   - a rota number to indicate how many files rotation will 
    ' be made: to the backup file above will be added a number: [RotaNumber]_ + [the backup filename].
    '   - given size as the max number of rota files saved. 
    ' Ex: rota number = 4 = will keep 1_a_bak, 2_a_bak, 3_a_bak, 4_a_bak
    ' 
    ' With:
    '   - addDate option to add the date at the end of the filename
    ' 
    ' With:
    '   - addSuffix option to set a string to add the backup file string at
    ' the end of the filename: [Source Filename without Extension] & [theExt] & [Suffix if used] & [Extension] 
    ' same value will be added to copy name
    ' --------------------------------------------------------------------
    Public Function RotaBackupFile(theFile As String, rotaNumber As Integer, Optional dirDestination As String = Nothing, Optional theExt As String = "bak", Optional keepExtension As Boolean = True, Optional addDate As Boolean = False, Optional addSuffix As String = "") As Boolean
        Dim bResult As Boolean = False

        Try
            If File.Exists(theFile) Then
                Dim destDir As String = CheckPath(dirDestination)
                If Len(dirDestination) <= 0 Then
                    destDir = CheckPath(Path.GetDirectoryName(theFile), , pathSeparator:=Path.DirectorySeparatorChar)
                End If
                ' CreatePath also builds missing parent folders. If it fails, the method logs
                ' the problem and returns False.
                If CreatePath(destDir) = False Then
                    ErrorListMgnt.addError("Unable to backup the file to destination path: " & destDir, False, False)
                    Exit Function
                End If

                ' Example for "C:\data\a.txt" with theExt "bak": keepExtension True gives
                ' "a_bak.txt", and keepExtension False gives "a.bak". The date part follows
                ' the current culture's short date format.
                Dim backupFilename As String = Path.GetFileNameWithoutExtension(theFile) & IIf(keepExtension, "_" & theExt.Replace(".", ""), "") & IIf(addDate, "_" & StringMgnt.ReplaceExtraChar(Now.ToShortDateString, "_"), "") & addSuffix & IIf(keepExtension, Path.GetExtension(theFile), "." & theExt.Replace(".", ""))
                ' Example with rotaNumber 3: 3_ is deleted and 2_ is copied to 3_, then 2_ is
                ' deleted and 1_ is copied to 2_, then 1_ is deleted. The source then becomes
                ' the new 1_, and the old 3_ is dropped.
                If rotaNumber > 1 Then
                    ' The loop runs from the highest number down so each copy is shifted
                    ' before its own slot is reused.
                    For i As Integer = rotaNumber To 1 Step -1
                        Dim currEXTFile As String = destDir & i.ToString() & "_" & backupFilename
                        If File.Exists(currEXTFile) Then
                            FileIO.FileSystem.DeleteFile(currEXTFile)
                        End If
                        ' At i = 1 this looks for a 0_ file, which this method never writes,
                        ' so that pass only frees the 1_ slot.
                        If File.Exists(destDir & (i - 1).ToString() & "_" & backupFilename) Then
                            FileIO.FileSystem.CopyFile(destDir & (i - 1).ToString() & "_" & backupFilename, currEXTFile)
                            LogEventManagement.WriteTheLog("Rotate backup file to: " & currEXTFile, InfoLabel, False, False, False)
                        End If
                    Next
                Else
                    ' With rotaNumber of 1 or less only the single 1_ copy is kept.
                    If File.Exists(destDir & "1_" & backupFilename) Then
                        FileIO.FileSystem.DeleteFile(destDir & "1_" & backupFilename)
                    End If
                End If
                ' CopyFile without overwrite throws if the target exists, and the steps above
                ' make sure 1_ is free.
                FileIO.FileSystem.CopyFile(theFile, destDir & "1_" & backupFilename)
                LogEventManagement.WriteTheLog("Rotate backup file to: 1_" & backupFilename, InfoLabel, False, False, False)
                bResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- backuping rotation file operation failed: " & ex.Message & "|" & theFile, False, False)
        End Try

        Return bResult
    End Function

    ' --------------------------------------------------------------------
    ' Save a backup file: save the source file as a backup version as the
    ' name: [Source Filename without Extension] & [Default Extension] 
    ' 
    ' With:
    ' theExt parameter to specified a backup extension
    ' 
    ' With:
    ' addDate option to add the date at the end of the filename
    ' 
    ' With:
    ' addSuffix option to set a string to add the backup file string at
    ' the end of the filename: [Source Filename without Extension] & [theExt] & [Suffix if used] & [Extension] 
    ' same value will be added to copy name
    '
    ' Tips: see CopyFile function
    ' --------------------------------------------------------------------
    Public Function BackupFile(theFile As String, Optional theExt As String = "sav", Optional keepExtension As Boolean = True, Optional addDate As Boolean = False, Optional dirDestination As String = Nothing, Optional addSuffix As String = Nothing) As Boolean
        Dim bResult As Boolean = False
        Dim theBackupFile As String
        Dim destDir As String

        Try
            If File.Exists(theFile) Then
                ' This uses the same naming as RotaBackupFile but without the number prefix.
                theBackupFile = Path.GetFileNameWithoutExtension(theFile) & IIf(keepExtension, "_" & theExt.Replace(".", ""), "") & IIf(addDate, "_" & StringMgnt.ReplaceExtraChar(Now.ToShortDateString, "_"), "") & addSuffix & IIf(keepExtension, Path.GetExtension(theFile), "." & theExt.Replace(".", ""))
                destDir = CheckPath(dirDestination)
                ' The raw argument is tested here because CheckPath always returns at least a
                ' separator.
                If Len(dirDestination) <= 0 Then
                    destDir = CheckPath(Path.GetDirectoryName(theFile), , Path.DirectorySeparatorChar)
                End If
                ' A "Backup" subfolder is used only if it already exists; it is never created
                ' here.
                If Directory.Exists(destDir & "Backup") Then
                    destDir = CheckPath(destDir & "Backup")
                End If
                theBackupFile = destDir & theBackupFile
                ' There is a single slot per name, so the previous backup is replaced. With
                ' addDate, one backup per day survives.
                If File.Exists(theBackupFile) Then
                    FileIO.FileSystem.DeleteFile(theBackupFile)
                End If
                FileIO.FileSystem.CopyFile(theFile, theBackupFile)
                LogEventManagement.WriteTheLog("Backup file to: " & theBackupFile, InfoLabel, False, False, False)
                bResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- backuping file operation failed: " & ex.Message & "|" & theFile, False, False)
        End Try

        Return bResult
    End Function

    ' --------------------------------------------------------------------
    ' Copy the source file to a destination file
    ' 
    ' With:
    ' theSource parameter the source file 
    ' theDestination parameter the destination file
    ' 
    ' With:
    ' bckDestination parameter to know if the destination file need to be
    ' backup before being deleted the time of the copy
    '
    ' With:
    ' keepBckExtension to keep the destination file extension as the extension
    ' of the backup file.
    '
    ' With:
    ' bckExt parameter to know what is the backup file extension
    '
    ' Tips: see BackupFile function
    ' --------------------------------------------------------------------
    Public Function CopyFile(theSource As String, theDestination As String, Optional bckDestination As Boolean = True, Optional keepBckExtension As Boolean = True, Optional bckExt As String = "sav") As Boolean
        Dim bResult As Boolean = False

        Try
            If Len(theSource) <= 0 Or Len(theDestination) <= 0 Then Exit Function
            ' The comparison ignores case, as Windows paths do. Source and destination with
            ' the same text return False and leave the file as it is.
            If UCase(theSource) <> UCase(theDestination) Then
                If Not File.Exists(theSource) Then
                    ' A missing source is written to the normal log rather than the error
                    ' list, and the method returns False.
                    LogEventManagement.WriteTheLog("Unable to copy source file, it does not exist: " & theSource, InfoLabel, False, False, False)
                    Exit Function
                End If

                If File.Exists(theDestination) Then
                    ' The backup uses the BackupFile defaults, so it lands next to the
                    ' destination or in its existing Backup subfolder and replaces the
                    ' previous backup. If the backup fails, this is logged, but the
                    ' destination is still deleted and replaced.
                    If bckDestination Then
                        If Not BackupFile(theDestination, bckExt, keepBckExtension) Then
                            ErrorListMgnt.addError("FS- unable to back up the file before copy." & "|" & theDestination, False, False)
                        End If
                    End If
                    ' The destination is removed because CopyFile without overwrite throws
                    ' when the target exists.
                    FileIO.FileSystem.DeleteFile(theDestination)
                End If
                FileIO.FileSystem.CopyFile(theSource, theDestination)
                LogEventManagement.WriteTheLog("Successful file copy to: " & theDestination, InfoLabel, False, False, False)
                bResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- copying file operation failed: " & ex.Message & "|" & theSource, False, False)
        End Try

        Return bResult
    End Function
#End Region

#Region "Directory handling"

    ' ----------------------------------------
    ' Get Directory Files List from the given path:
    '   - LibraryGlobal.FileSystem.GetDirectoryFiles("C:\temp", "*.txt")
    ' ----------------------------------------
    Public Function GetDirectoryFiles(thePath As String, Optional theFilter As String = Nothing) As String()
        Dim theFiles As String() = Nothing
        Try
            ' This returns full paths of both files and subfolders matching the filter. The
            ' result is Nothing on any failure.
            theFiles = Directory.GetFileSystemEntries(thePath, If(theFilter, "*"))
        Catch ex As System.ArgumentNullException
            ErrorListMgnt.addError("FS- unable to list user data file: Path is a Null Reference: " & thePath & "|" & ex.Message, False, False)
        Catch ex As System.Security.SecurityException
            ErrorListMgnt.addError("FS- unable to list user data file: the caller does not have the required permission: " & thePath & "|" & ex.Message, False, False)
        Catch ex As System.UnauthorizedAccessException
            ErrorListMgnt.addError("FS- unable to list user data file: Unauthorized Directory Access: " & thePath & "|" & ex.Message, False, False)
        Catch ex As System.ArgumentException
            ErrorListMgnt.addError("FS- unable to list user data file: Path is an empty string, contains only white spaces, or contains invalid characters: " & thePath & "|" & ex.Message, False, False)
        Catch ex As System.IO.PathTooLongException
            ErrorListMgnt.addError("FS- unable to list user data file: Directory Path Too Long: " & thePath & "|" & ex.Message, False, False)
        Catch ex As System.IO.DirectoryNotFoundException
            ErrorListMgnt.addError("FS- unable to list user data file: Directory Not Found: " & thePath & "|" & ex.Message, False, False)
        Catch ex As Exception
            ErrorListMgnt.addError("FS- getting file list operation failed: " & thePath & "|" & ex.Message, False, False)
        End Try
        Return theFiles
    End Function

    ' --------------------------------------
    ' Size of content
    ' 
    ' This method goes through all files and folders
    ' recursively and adds up the size of every file
    ' in the directory and its sub directories.
    ' --------------------------------------
    Public Function SizeOfDirectory(thePath As String) As Long
        Dim theSize As Long = 0

        Try
            Dim totalSize As Long = 0

            Dim di As System.IO.DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(thePath)

            ' Add file sizes.
            Dim fi As FileInfo
            ' Each recursive call catches its own errors, so a subfolder that cannot be read
            ' adds 0 and its siblings are still summed.
            For Each fi In di.GetFiles()
                totalSize += fi.Length
            Next fi

            ' Add subdirectory sizes.
            Dim dirInfo As System.IO.DirectoryInfo
            For Each dirInfo In di.GetDirectories()
                totalSize += SizeOfDirectory(dirInfo.FullName)
            Next dirInfo

            ' The total is stored only after both loops finish. A failure at this level
            ' returns 0 for the whole level and drops the files already added.
            theSize = totalSize
        Catch ex As Exception
            ErrorListMgnt.addError("FS- dir size: " & ex.Message & "|" & thePath, False, False)
        End Try

        Return theSize
    End Function

    ' --------------------------------------
    ' Number of folders on a path
    ' Include sub directory with search parameter
    ' Don't forget the plus(+) to add the parent directory
    ' --------------------------------------
    Public Function NumOfDirectories(thePath As String, Optional ByVal InSubDirectory As FileIO.SearchOption = FileIO.SearchOption.SearchAllSubDirectories) As Long
        Dim theNumOfFolders As Long = 0

        Try
            ' The count excludes thePath itself. It is 0 on failure, the same as for a folder
            ' with no subfolders.
            theNumOfFolders = My.Computer.FileSystem.GetDirectories(thePath, InSubDirectory).Count
        Catch ex As Exception
            ErrorListMgnt.addError("FS- dir count: " & ex.Message & "|" & thePath, False, False)
        End Try

        Return theNumOfFolders
    End Function

    ' --------------------------------------
    ' Number of Files on a path
    ' Include sub directory with search parameter
    ' --------------------------------------
    Public Function NumOfFiles(thePath As String, Optional ByVal InSubDirectory As FileIO.SearchOption = FileIO.SearchOption.SearchAllSubDirectories) As Long
        Dim theNumOfFiles As Long = 0
        Try
            ' This returns 0 on failure, the same as for an empty folder.
            theNumOfFiles = My.Computer.FileSystem.GetFiles(thePath, InSubDirectory).Count
        Catch ex As Exception
            ErrorListMgnt.addError("FS- file count: " & ex.Message & "|" & thePath, False, False)
        End Try
        Return theNumOfFiles
    End Function

    ' --------------------------------------
    ' Count all existing files in a given 
    ' directory and all sub folders.
    ' --------------------------------------
    Public Function CountFileFromDir(theDir As String, ByRef ctDir As Long, ByRef ctFile As Long) As Long
        ' The return value counts files and folders together, and ctDir and ctFile are added
        ' to, not reset, so the caller must start them at zero. Example: a folder holding 2
        ' files and a subfolder with 3 files returns 6, adds 1 to ctDir and adds 5 to ctFile.
        Dim theNumOfFiles As Long = 0
        Dim theCurrEntry As String = Nothing
        Try
            Dim theFiles As String() = Directory.GetFileSystemEntries(theDir)
            For Each theCurrEntry In theFiles
                theNumOfFiles += 1
                ' Any entry that is not an existing file is counted as a folder and descended
                ' into.
                If Not File.Exists(theCurrEntry) Then
                    ctDir += 1
                    theNumOfFiles += CountFileFromDir(theCurrEntry, ctDir, ctFile)
                Else
                    ctFile += 1
                End If
            Next theCurrEntry
        Catch ex As UnauthorizedAccessException
            ' A failure stops counting at this level, but the totals reached so far are kept
            ' and returned.
            ErrorListMgnt.addError("FS- dir file count: " & ex.Message & "|" & theCurrEntry, False, False)
        Catch ex As PathTooLongException
            ErrorListMgnt.addError("FS- dir file count: " & ex.Message & "|" & theCurrEntry, False, False)
        Catch ex As Exception
            ErrorListMgnt.addError("FS- dir file count: " & ex.Message & "|" & theCurrEntry, False, False)
        End Try
        Return theNumOfFiles
    End Function

    ' --------------------------------------
    ' Check that the path string ends with a
    ' "\" caracter, otherwise add one.
    '
    ' With:
    ' addIt parameter to create the path if
    ' it does not exist.
    ' --------------------------------------
    Public Function CheckPath(thePath As String, Optional addIt As Boolean = False, Optional pathSeparator As String = Nothing) As String
        ' Trim turns Nothing into an empty string, so the result is never Nothing and is at
        ' least the separator.
        Dim strResult As String = Trim(thePath)
        Dim strSep As String = Trim(pathSeparator)
        Try
            ' add last path separator if needed
            If Len(strSep) <= 0 Then
                strSep = Path.DirectorySeparatorChar
            End If
            ' Every forward slash becomes the separator. Example: "C:/data " becomes
            ' "C:\data\".
            strResult = Replace(strResult, "/", strSep, 1)
            If Right(strResult, 1) <> strSep Then strResult &= strSep
            ' Create the path if it does not exist!
            If addIt Then
                ' If creating the folder fails, the failure is logged but the path is still
                ' returned.
                If Not CreatePath(strResult) Then
                    ErrorListMgnt.addError("FS- creating directory operation failed: |" & strResult, False, False) ' log error.
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- checking path operation failed: " & ex.Message & "|" & thePath, False, False) ' log error.
        Finally
            ' The result is set in Finally so the trimmed path is returned even when a step
            ' fails.
            CheckPath = strResult
        End Try
    End Function

    ' --------------------------------------
    ' Create path.
    ' --------------------------------------
    Public Function CreatePath(thePath As String) As Boolean
        CreatePath = False
        Try
            ' An existing folder returns True without writing a log entry.
            If Directory.Exists(thePath) Then
                CreatePath = True
                Exit Function
            End If
            ' This also creates every missing parent folder. A Nothing or invalid path throws
            ' here, is logged, and returns False.
            Dim DirInfo As DirectoryInfo = Directory.CreateDirectory(thePath)
            If DirInfo Is Nothing Then
                ErrorListMgnt.addError("FS- creating directory operation failed: |" & thePath, False, False)
                Exit Function
            Else
                LogEventManagement.WriteTheLog("FS- directory path created: " & Directory.GetCreationTime(thePath), LogEventManagement.TypeOfLog.LogDefault, False, False)
                CreatePath = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("FS- checking path operation failed: " & ex.Message & "|" & thePath, False, False) ' log error.
        End Try
    End Function

#End Region

End Module
