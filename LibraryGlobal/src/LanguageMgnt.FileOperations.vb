Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml
Imports System.IO
Imports System.Windows.Forms
Imports <xmlns:ns="LanguageDefinition.xsd">
Imports System.Xml.Schema
Imports LibraryGlobal.ClassMessageMgnt
Imports LogEventManagement
Imports LogEventManagement.LogEvent
Imports LibraryGlobal.XmlDataMgnt
Imports System.ComponentModel.TypeConverter

Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

#Region "Xml Data to save"

        '
        'Storage in xml file of Language property values:
        'XML file data are contained in class: XmlDataMgnt / XmlMgnt
        '

#End Region

#Region "Background Read From File Operations Handlers"

        Private Sub LoadFromFileInBackground(sender As Object, e As DoWorkEventArgs) Handles LoadFromFileBackWorker.DoWork

            Dim theWorker As BackgroundWorker
            Dim theParameters() As String
            Dim theFile As String

            Try
                '
                'Get back the values passed as parameters:
                '
                theWorker = CType(sender, BackgroundWorker)
                ' The argument is a one-element array built by OpenFromFile.
                theParameters = CType(e.Argument, String())
                theFile = theParameters(0)

                '
                'Create the Xml data containing the messages properties, using Xml file name or contents already passed when initializing the class:
                '
                If _XmlData IsNot Nothing Then

                    '
                    'Reset the busy dialog, indicating which action is doing.
                    '
                    Try
                        If theBusyDialog IsNot Nothing Then
                            ' DoWork runs on a worker thread, so the dialog's label is changed
                            ' through Invoke on the dialog's own thread. Invoke waits until the UI
                            ' thread runs the delegate, and it throws if the dialog has no window
                            ' handle yet. The Try lets the load continue with only a log entry
                            ' when that happens.
                            theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {GetClassLabel(InfoLabel, 4, Nothing)})
                        End If
                    Catch ex As Exception
                        logIt("Invoking background language DB loading operation failed." + vbCrLf + ex.Message, False, False)
                    End Try

                    ' On failure the worker returns without a cancel check. The completion handler
                    ' then takes the non-error, non-cancelled branch.
                    If Not InitFromXML(True) Then
                        e.Result = False
                        logIt("Unable to set all data to Xml object: " + _XmlData.theXmlFile, False, False)

                        Exit Sub
                    Else

                        If theWorker IsNot Nothing Then
                            ' Cancellation is checked only after InitFromXML has finished. A
                            ' cancel request cannot interrupt that step; it only skips what
                            ' follows.
                            If theWorker.CancellationPending Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                        '
                        'Reset the busy dialog for next step, indicating which action is doing.
                        '
                        Try
                            If theBusyDialog IsNot Nothing Then
                                ' The dialog moves on from the step 4 label, which is set at
                                ' start, to the step 2 label used by the write worker.
                                theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {GetClassLabel(InfoLabel, 2, Nothing)})
                            End If
                        Catch ex As Exception
                            logIt("Invoking background language DB loading operation failed." + vbCrLf + ex.Message, False, False)
                        End Try
                    End If
                Else
                    e.Result = False
                    ErrorListMgnt.addError(InfoLabel + "- unable to load from Xml file, Xml object is null." + "|" + theFile, False, False)

                    Exit Sub
                End If

            Catch ex As Exception
                e.Result = False
                ErrorListMgnt.addError(InfoLabel + "- starting background language database loading operation failed." + "|" + ex.Message, False, False)
            End Try
        End Sub

        Private Sub LoadFromFileInBackgroundProgressed(sender As Object, e As ProgressChangedEventArgs) Handles LoadFromFileBackWorker.ProgressChanged
            Try

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- progressing background language database loading operation failed." + "|" + ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' This handler runs on the thread that called RunWorkerAsync, so it may touch
        ''' theBusyDialog directly without Invoke.
        ''' </summary>
        Private Sub LoadFromFileInBackgroundCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles LoadFromFileBackWorker.RunWorkerCompleted
            Try
                ' e.Result is Nothing when DoWork never assigned it, as on a successful load, so
                ' this log line is skipped then.
                If e.Result IsNot Nothing Then
                    logIt("Process finished." + vbCrLf + "Loading language database: " + e.Result.ToString, False, False)
                End If
                If e.Error IsNot Nothing Then
                    ErrorListMgnt.addError("Loading language database operation failed." & "|" & e.Error.Message, False, False)
                    If theBusyDialog IsNot Nothing Then
                        ' Setting DialogResult on the modal dialog closes it. The value becomes
                        ' the return of ShowDialog in the method that started the worker: Abort
                        ' here, Cancel or OK below.
                        theBusyDialog.DialogResult = DialogResult.Abort
                    End If
                ElseIf e.Cancelled Then
                    logIt("Loading language database operation cancelled.", False, False)
                    If theBusyDialog IsNot Nothing Then
                        theBusyDialog.DialogResult = DialogResult.Cancel
                    End If
                ElseIf e.Result IsNot Nothing AndAlso Not CBool(e.Result) Then
                    logIt("Loading language database operation failed.", False, False)
                    If theBusyDialog IsNot Nothing Then
                        theBusyDialog.DialogResult = DialogResult.Abort
                    End If
                Else
                    logIt("Successful loading language database operation.", False, False)
                    If theBusyDialog IsNot Nothing Then
                        theBusyDialog.DialogResult = DialogResult.OK
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- ending background language database loading operation failed." + "|" + ex.Message, False, False)
            End Try
        End Sub

#End Region

#Region "Background Write To File Operations Handlers"

        ''' <summary>
        ''' Both write methods assign a new worker here, and their Finally blocks release it, so
        ''' only one write worker exists at a time.
        ''' </summary>
        Private WithEvents WriteToFileBackWorker As BackgroundWorker

        Private Sub WriteToFileInBackground(sender As Object, e As DoWorkEventArgs) Handles WriteToFileBackWorker.DoWork

            Dim theWorker As BackgroundWorker
            Dim theParameters() As String
            Dim theFile As String
            Dim saveFileBefore As Boolean
            Dim formName As String

            Try
                '
                'Get back the values passed as parameters:
                '
                theWorker = CType(sender, BackgroundWorker)
                theParameters = CType(e.Argument, String())
                ' WriteFormToFile passes Nothing here. Len(Trim(Nothing)) is 0, so the current Xml
                ' file name is kept.
                theFile = theParameters(0)
                ' The argument array holds only strings. The flag travels as the text "True" or
                ' "False" from Boolean.ToString and is converted back here.
                saveFileBefore = CType(theParameters(1), Boolean)
                ' This is Nothing when the whole database is written; InitToXML then receives no
                ' form name.
                formName = theParameters(2)

                '
                'Reset the whole DB data in a new XmlData object, using new Xml file name, in Xml object (property value).
                '
                If _XmlData IsNot Nothing Then

                    '
                    'Change the Xml file name if a new one was specified:
                    '
                    If Len(Trim(theFile)) > 0 Then
                        ' In the background path, the new file name is applied here on the worker
                        ' thread, not in WriteToFile.
                        _XmlData.theXmlFile = theFile
                    End If

                    '
                    'Reset the busy dialog, indicating which action is doing.
                    '
                    Try
                        If theBusyDialog IsNot Nothing Then
                            ' The step 1 label repeats the Tag text the caller set before starting
                            ' the worker, so the label is correct even if the earlier Invoke
                            ' failed.
                            theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {GetClassLabel(InfoLabel, 1, Nothing)})
                        End If
                    Catch ex As Exception
                        logIt("Invoking background language DB initializing operation failed." + vbCrLf + ex.Message, False, False)
                    End Try

                    If InitToXML(formName, True) Then

                        If theWorker IsNot Nothing Then
                            ' A cancel request during InitToXML stops the run before SaveIt, so
                            ' the file is not written. Once SaveIt has started, it runs to
                            ' completion.
                            If theWorker.CancellationPending Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                        '
                        'Reset the busy dialog for next step, indicating which action is doing.
                        '
                        Try
                            If theBusyDialog IsNot Nothing Then
                                ' The step 2 label is shown just before SaveIt, the step that
                                ' cannot be cancelled.
                                theBusyDialog.Invoke(theBusyDialog.myDelegate, New Object() {GetClassLabel(InfoLabel, 2, Nothing)})
                            End If
                        Catch ex As Exception
                            logIt("Invoking background language DB saving operation failed." + vbCrLf + ex.Message, False, False)
                        End Try


                        ' SaveIt's Boolean becomes e.Result, which the completion handler logs
                        ' and checks.
                        e.Result = _XmlData.SaveIt(True, Nothing, saveFileBefore)
                    Else
                        e.Result = False
                        logIt("Unable to set all data to Xml object: " + _XmlData.theXmlFile, False, False)

                        Exit Sub
                    End If
                Else
                    e.Result = False
                    ErrorListMgnt.addError(InfoLabel + "- unable to write to Xml file, Xml object is null." + "|" + theFile, False, False)

                    Exit Sub

                End If

            Catch ex As Exception
                e.Result = False
                ErrorListMgnt.addError(InfoLabel + "- starting background language database saving operation failed." + "|" + ex.Message, False, False)
            End Try
        End Sub

        Private Sub WriteToFileInBackgroundProgressed(sender As Object, e As ProgressChangedEventArgs) Handles WriteToFileBackWorker.ProgressChanged
            Try

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- progressing background language database saving operation failed." + "|" + ex.Message, False, False)
            End Try
        End Sub
        Private Sub WriteToFileInBackgroundCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WriteToFileBackWorker.RunWorkerCompleted
            Try
                If e.Result IsNot Nothing Then
                    logIt("Process finished." + vbCrLf + "Saving language database: " + e.Result.ToString, False, False)
                End If
                If e.Error IsNot Nothing Then
                    ErrorListMgnt.addError("Saving language database operation failed." & "|" & e.Error.Message, False, False)
                    If theBusyDialog IsNot Nothing Then
                        theBusyDialog.DialogResult = DialogResult.Abort
                    End If
                ElseIf e.Cancelled Then
                    logIt("Saving language database operation cancelled.", False, False)
                    If theBusyDialog IsNot Nothing Then
                        theBusyDialog.DialogResult = DialogResult.Cancel
                    End If
                ElseIf e.Result IsNot Nothing AndAlso Not CBool(e.Result) Then
                    logIt("Saving language database operation failed.", False, False)
                    If theBusyDialog IsNot Nothing Then
                        theBusyDialog.DialogResult = DialogResult.Abort
                    End If
                Else
                    logIt("Successful saving language database operation.", False, False)
                    If theBusyDialog IsNot Nothing Then
                        theBusyDialog.DialogResult = DialogResult.OK
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- ending background language database operation failed." + "|" + ex.Message, False, False)
            End Try
        End Sub


#End Region

#Region "Write class data to xml file properties"

        ''' <summary>
        ''' Saving to xml file the class labels properties for one Form.
        ''' </summary>
        ''' <param name="theFormName">Name of the Form whose labels are written</param>
        ''' <param name="saveFileBefore">Save first the Xml file in a backup file (before writing new data to it), 
        ''' only if a dataFolder is supplied, to use as folder path to save the backup file(s), a file extension pattern
        ''' (after the file name itself), or a complete file name path (including a dataFolder path and a file extension pattern) </param>
        ''' <param name="dontRunBack">True if not running in background</param>
        ''' <returns>True if successfully saved in xml file. If not saved, check the errorMsgList property</returns>
        ''' <remarks>Use this procedure to save the Form's labels in xml file</remarks>
        Public Function WriteFormToFile(ByVal theFormName As String, Optional ByVal saveFileBefore As Boolean = False, _
            Optional ByVal dontRunBack As Boolean = False) As Boolean

            ' Assigning the function name sets the return value. Starting at False makes every
            ' early exit and every caught exception report failure.
            WriteFormToFile = False

            Try
                '
                'Save the messages database to a given XML file
                '
                Dim theParameters(2) As String

                '
                'initialize the Xml object containing the Language properties, using xmlFile name and contents.
                '
                If Len(theFormName) > 0 Then

                    If _XmlData Is Nothing Then
                        ErrorListMgnt.addError(InfoLabel + "- unable to write Form's labels to Xml file, Xml object is null." + "|" + theFormName, False, False)
                        Exit Function
                    End If

                    ' A new worker is created on every call. The Finally block disposes it and
                    ' sets the WithEvents field to Nothing, which detaches the Handles methods
                    ' until the next call.
                    WriteToFileBackWorker = New BackgroundWorker
                    ' New never yields Nothing, so only dontRunBack decides between the background
                    ' path and the direct path.
                    If WriteToFileBackWorker IsNot Nothing And Not dontRunBack Then

                        logIt("Saving language DB in background process.", False, False)

                        WriteToFileBackWorker.WorkerReportsProgress = True
                        WriteToFileBackWorker.WorkerSupportsCancellation = True

                        ' theBusyDialog is a single field shared by the load and the write
                        ' operations. It holds a dialog only while one of them is running, and the
                        ' Finally block clears it.
                        theBusyDialog = New BusyDialog(logActivity, False)

                        If theBusyDialog IsNot Nothing Then

                            '
                            'Change the initial value for info message to 'Initializing database', to display the right action done:
                            '
                            theBusyDialog.LabelInfoMsg.Tag = GetClassLabel(InfoLabel, 1, Nothing)

                            '
                            'pass the parameters to the Copy procedure:
                            '
                            theParameters(0) = Nothing
                            ' The flag is sent as "True" or "False" and parsed back by CType in
                            ' WriteToFileInBackground.
                            theParameters(1) = saveFileBefore.ToString
                            theParameters(2) = theFormName

                            ' The worker starts before ShowDialog. RunWorkerCompleted is raised on
                            ' this UI thread, so it can only run once ShowDialog is pumping
                            ' messages. Because of that, the dialog cannot be closed before it is
                            ' shown.
                            WriteToFileBackWorker.RunWorkerAsync(theParameters)

                            '
                            'Run the busy dialog box during the copy background worker process;
                            'it will be closed automatically by the copy background worker at completion:
                            '
                            Select Case theBusyDialog.ShowDialog()
                                ' There is no Case Else. Any other DialogResult, such as closing
                                ' the window, leaves the return value False.
                                Case DialogResult.OK
                                    '
                                    'Everything went fine
                                    '
                                    WriteFormToFile = True
                                    logIt("Saving language DB ending with successful.", False, False)

                                Case DialogResult.Cancel
                                    logIt("Saving language DB cancelling.", False, False)

                                Case DialogResult.Abort
                                    logIt("Saving language DB aborting.", False, False)
                            End Select
                        End If

                    Else
                        '
                        'Initialize the xml object containing the Language properties:
                        '
                        If InitToXML(theFormName, False) Then
                            'Save the base xml data without the messages data always reading from file (saved separately)
                            WriteFormToFile = _XmlData.SaveIt(True, Nothing, saveFileBefore)
                        Else
                            logIt("Unable to write Form's labels to Xml file: " + _XmlData.theXmlFile, False, False)
                            ' Exit Try still runs the Finally block, so the worker and the dialog
                            ' are released on this path too.
                            Exit Try
                        End If
                    End If

                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- xml writing of Form's labels failed: " + theFormName & "|" & ex.Message, False, False)
            Finally
                ' This runs on every path, after ShowDialog has returned. The worker has finished
                ' by then, because its completion handler is what closed the dialog.
                If WriteToFileBackWorker IsNot Nothing Then WriteToFileBackWorker.Dispose()
                WriteToFileBackWorker = Nothing
                If theBusyDialog IsNot Nothing Then theBusyDialog.Dispose()
                theBusyDialog = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Save the class Language properties in a specific xml file or the already defined xml file.
        ''' </summary>
        ''' <param name="xmlFile">Xml file name used from now on to write and read data</param>
        ''' <param name="saveFileBefore">Save first the Xml file in a backup file (before writing new data to it), 
        ''' only if a dataFolder is supplied, to use as folder path to save the backup file(s), a file extension pattern
        ''' (after the file name itself), or a complete file name path (including a dataFolder path and a file extension pattern) </param>
        ''' <param name="dontRunBack">True if not running in background</param>
        ''' <returns>True if successfully saved in xml file. If not saved, check the errorMsgList property</returns>
        ''' <remarks>If no Xml file is yet defined, then you must define one using xmlFile parameter, otherwise it cannot work.</remarks>
        Public Function WriteToFile(Optional ByVal xmlFile As String = Nothing, Optional ByVal saveFileBefore As Boolean = True, _
            Optional ByVal dontRunBack As Boolean = False) As Boolean

            WriteToFile = False

            Try
                '
                'Save the Messages class of properties values to a given XML file
                '
                Dim theParameters(2) As String

                '
                'initialize the Xml object containing the Language properties, using xmlFile name and contents.
                '
                If _XmlData IsNot Nothing Then

                    WriteToFileBackWorker = New BackgroundWorker
                    If WriteToFileBackWorker IsNot Nothing And Not dontRunBack Then

                        logIt("Saving messages DB in background process.", False, False)

                        WriteToFileBackWorker.WorkerReportsProgress = True
                        WriteToFileBackWorker.WorkerSupportsCancellation = True

                        theBusyDialog = New BusyDialog(logActivity, False)

                        If theBusyDialog IsNot Nothing Then

                            '
                            'Change the initial value for info message to 'Initializing database', to display the right action done:
                            '
                            theBusyDialog.LabelInfoMsg.Tag = GetClassLabel(InfoLabel, 1, Nothing)
                            '
                            'pass the parameters to the Copy procedure:
                            '
                            theParameters(0) = xmlFile
                            ' Unlike WriteFormToFile, this method defaults saveFileBefore to True.
                            ' That value reaches the background worker's SaveIt call.
                            theParameters(1) = saveFileBefore.ToString
                            ' No form name is sent, which is the same as the InitToXML(Nothing,
                            ' False) call in the direct path: the whole database is written.
                            theParameters(2) = Nothing

                            WriteToFileBackWorker.RunWorkerAsync(theParameters)

                            '
                            'Run the busy dialog box during the copy background worker process;
                            'it will be closed automatically by the copy background worker at completion:
                            '
                            Select Case theBusyDialog.ShowDialog()
                                Case DialogResult.OK
                                    '
                                    'Everything went fine
                                    '
                                    WriteToFile = True
                                    logIt("Saving DB ending with successful.", False, False)

                                Case DialogResult.Cancel
                                    logIt("Saving DB cancelled operation.", False, False)

                                Case DialogResult.Abort
                                    logIt("Saving DB aborted operation.", False, False)
                            End Select
                        End If

                    Else

                        'Change the Xml file name if a new one was specified:
                        '
                        If Len(Trim(xmlFile)) > 0 Then
                            ' An empty or blank xmlFile keeps the file name already held by
                            ' _XmlData.
                            _XmlData.theXmlFile = xmlFile
                        End If

                        'Initialize datas to Xml object:
                        If InitToXML(Nothing, False) Then
                            'Save the base xml data without the messages data always reading from file (saved separately)
                            WriteToFile = _XmlData.SaveIt(True, Nothing, saveFileBefore)
                        Else
                            logIt("Unable to set all data to Xml file: " + _XmlData.theXmlFile, False, False)
                            Exit Try
                        End If
                    End If

                Else
                    ' The message keeps the "message|detail" form used by every addError call in
                    ' this class.
                    ErrorListMgnt.addError(InfoLabel + "- unable to write to Xml file, Xml object is null." + "|" + xmlFile, False, False)
                    Exit Try
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- writing all xml data operation failed: " + _XmlData.theXmlFile & "|" & ex.Message, False, False)
            Finally
                If WriteToFileBackWorker IsNot Nothing Then WriteToFileBackWorker.Dispose()
                WriteToFileBackWorker = Nothing
                If theBusyDialog IsNot Nothing Then theBusyDialog.Dispose()
                theBusyDialog = Nothing
            End Try
        End Function

#End Region

#Region "Read class data from xml file properties"

        ''' <summary>
        ''' Open an Xml file containing all the class parameters values, initialize with those values, and save them in memory as a DataView.
        ''' </summary>
        ''' <param name="xmlFile">Xml file name used from now on to write and read data</param>
        ''' <returns>True if successfully saved in memory. If not saved, check the errorMsgList property</returns>
        ''' <remarks>The Xml file must have been written before using WriteToFile method.</remarks>
        Public Function OpenFromFile(ByVal xmlFile As String) As Boolean

            ' A call with a single file name binds to this overload rather than the one with
            ' optional parameters. This one only builds the XmlMgnt object; it does not run
            ' InitFromXML or show a busy dialog.
            OpenFromFile = False

            Try

                '
                'Initialize the xmlData object containing the Language properties.
                '
                If Len(xmlFile) > 0 Then

                    ' dataFile outlives the call. When xmlFile is empty, the path set by an
                    ' earlier call is reused.
                    dataFile = xmlFile

                    '
                    'Create directories if not existing:
                    '
                    If Len(Path.GetDirectoryName(dataFile)) > 0 AndAlso Not Directory.Exists(Path.GetDirectoryName(dataFile)) Then Directory.CreateDirectory(Path.GetDirectoryName(dataFile))

                End If

                ' If neither xmlFile nor an earlier dataFile is set, the method returns False
                ' without logging an error.
                If Len(dataFile) > 0 Then

                    _XmlData = New XmlMgnt(dataFile, True, Nothing, "Root", logActivity, Nothing, False, Nothing)

                    If _XmlData Is Nothing Then
                        ErrorListMgnt.addError(InfoLabel + "- unable to open from Xml file, Xml object is null." + "|" + dataFile, False, False)
                        Exit Try
                    End If

                    ' True here means only that the XmlMgnt object was built. No data has been
                    ' read into the class properties yet.
                    OpenFromFile = True
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- all xml data reading failed: " + dataFile & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Open an Xml file containing all the class parameters values, initialize with those values, and save them in memory as a DataView.
        ''' </summary>
        ''' <param name="xmlFile">Xml file name used from now on to write and read data</param>
        ''' <param name="theCaption">Caption of the Xml contents</param>
        ''' <param name="backupFileBefore">True if a back up file must be saved before changing any data or create a new file</param>
        ''' <param name="backupFolder">Folder to save the back up file if required (if none, then same data folder is used)</param>
        ''' <param name="dontRunBack">If True doesn't run in background</param>
        ''' <returns>True if successfully saved in memory. If not saved, check the errorMsgList property</returns>
        ''' <remarks>The Xml file must have been written before using WriteToFile method.</remarks>
        Public Function OpenFromFile(Optional ByVal xmlFile As String = Nothing, Optional ByVal theCaption As String = Nothing, _
            Optional ByVal backupFileBefore As Boolean = False, Optional ByVal backupFolder As String = Nothing, _
            Optional ByVal dontRunBack As Boolean = True) _
            As Boolean

            OpenFromFile = False

            Try
                Dim theParameters() As String

                '
                'Initialize the xmlData object containing the messages properties
                'Define also if saving before each update the base file in backup file and the backup folder:
                '
                If Len(xmlFile) > 0 Then

                    ' The file given here becomes the path for later calls that pass no file name.
                    dataFile = xmlFile

                    '
                    'Create directories if not existing:
                    '
                    If Len(Path.GetDirectoryName(dataFile)) > 0 AndAlso Not Directory.Exists(Path.GetDirectoryName(dataFile)) Then Directory.CreateDirectory(Path.GetDirectoryName(dataFile))

                End If

                ' The same rule applies as in the single-argument overload: with no path known,
                ' nothing is opened and the result stays False.
                If Len(dataFile) > 0 Then

                    '
                    'initialize first the xml object containing the Messages defined:
                    '
                    Dim step1 As String = GetClassMessage(InfoLabel, 3, Nothing)
                    ' An unknown message text is dropped, so the busy message shows only the file
                    ' name followed by "...".
                    If step1 = unkownValue Then
                        step1 = Nothing
                    End If
                    MyBusy(step1 + dataFile & "...")

                    ' The backup settings are passed into the XmlMgnt constructor, so they apply
                    ' to every later save made through this object.
                    _XmlData = New XmlMgnt(dataFile, True, theCaption, "Root", logActivity, Nothing, backupFileBefore, backupFolder)

                    If _XmlData Is Nothing Then
                        ErrorListMgnt.addError(InfoLabel + "- unable to open from Xml file, Xml object is null." + "|" + dataFile, False, False)
                        Exit Try
                    End If

                    ' In this overload dontRunBack defaults to True. The background load runs only
                    ' when a caller passes False explicitly.
                    LoadFromFileBackWorker = New BackgroundWorker
                    If LoadFromFileBackWorker IsNot Nothing And Not dontRunBack Then

                        logIt("Loading messages DB in background process.", False, False)

                        LoadFromFileBackWorker.WorkerReportsProgress = True
                        LoadFromFileBackWorker.WorkerSupportsCancellation = True

                        theBusyDialog = New BusyDialog(logActivity, False)

                        If theBusyDialog IsNot Nothing Then

                            '
                            'Change the initial value for info message to 'Initializing database', to display the right action done:
                            '
                            theBusyDialog.LabelInfoMsg.Tag = GetClassLabel(InfoLabel, 4, Nothing)

                            '
                            'Start the initializing from file process in background with the file as parameter:
                            '
                            ReDim theParameters(0)
                            ' xmlFile may be Nothing here; the worker uses this value only in its
                            ' error message.
                            theParameters(0) = xmlFile
                            LoadFromFileBackWorker.RunWorkerAsync(theParameters)

                            '
                            'Run the busy dialog box during the copy background worker process;
                            'it will be closed automatically by the copy background worker at completion:
                            '
                            Select Case theBusyDialog.ShowDialog()
                                Case DialogResult.OK
                                    '
                                    'Everything went fine
                                    '
                                    OpenFromFile = True
                                    logIt("Loading DB with successful.", False, False)

                                Case DialogResult.Cancel
                                    logIt("Loading DB cancelled operation.", False, False)

                                Case DialogResult.Abort
                                    logIt("Loading DB aborted operation.", False, False)
                            End Select
                        End If
                    Else
                        '
                        'Read all the Xml data into memory not in background:
                        '
                        OpenFromFile = InitFromXML(False)
                    End If
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- all xml data reading failed: " + dataFile & "|" & ex.Message, False, False)
            Finally
                If LoadFromFileBackWorker IsNot Nothing Then LoadFromFileBackWorker.Dispose()
                LoadFromFileBackWorker = Nothing
                If theBusyDialog IsNot Nothing Then theBusyDialog.Dispose()
                theBusyDialog = Nothing

            End Try
        End Function


#End Region

    End Class

End Module
