Imports System.Xml
Imports System.ComponentModel
Partial Public Module LanguageMgnt
Partial Public Class LabelLanguage
    Inherits LogEventManagement.ClassLogIt

    ''' <summary>
    ''' Copies every class label set into theClone, creating it with this object's log setting when
    ''' Nothing. Classes are added to whatever the clone already holds.
    ''' </summary>
    Public Function CloneClassLabels(ByRef theClone As LabelLanguage) As Boolean
        CloneClassLabels = False
        Dim i As Integer = 0
        Dim classID As String
        Try
            ' Lauch the cloning of label based on the labels of the original object
            ' First of all verify if the clone is there or we must create the container
            If theClone Is Nothing Then
                theClone = New LabelLanguage(logActivity, Nothing)
                If theClone Is Nothing Then
                    addError(InfoLabel & "- unable to allocate clone memory." & "|" & "Label")
                    Exit Function
                End If
            End If
            If theClone.classList Is Nothing Then theClone.classList = New SortedDictionary(Of String, LabelClass)
            ' now go through all labels and clone it
            Dim theClassObj As LabelClass
            For Each classID In classList.Keys
                ' Reset on every pass so the previous class's object is never handed to the next
                ' Clone call.
                theClassObj = Nothing
                If Not classList(classID).Clone(theClassObj) Then
                    addError(InfoLabel & "- unable to allocate new Class list." & "|" & classID)
                    Continue For
                End If
                ' Add throws if the clone already holds this class key. The exception ends the
                ' loop and the function returns False, but classes copied before it stay in the
                ' clone.
                theClone.classList.Add(classID, theClassObj)
                theClone.Changed = Now
                If theClone.classList(classID).Count <> classList(classID).Count Then
                    addError(InfoLabel & "- error on Class label cloning, different Message number." & "|" & theClone.classList(classID).Count & ":" & classList(classID).Count)
                End If
            Next
            ' A clone that already held classes, or one where a class was skipped above, makes
            ' these counts differ.
            If theClone.CountclassList <> CountclassList Then
                addError(InfoLabel & "- error on label cloning, different Class number" & "|" & theClone.CountclassList & ":" & CountclassList)
            End If
            ' Count mismatches and skipped classes are only logged. The result is still True, and
            ' only an exception returns False.
            Return True
        Catch ex As Exception
            addError(InfoLabel & "- unable to clone Form labels" & "|" & ex.Message)
        End Try
    End Function

    ' This function clone the message dictionary from the original object to the clone without destroying it
    ' Different parameters:
    ' - theClone = the clone object to be populated on output
    Public Function CloneMessages(ByRef theClone As SortedDictionary(Of Integer, String)) As Boolean
        ' Copies the message table into theClone, creating it when Nothing. Existing entries are
        ' kept.
        CloneMessages = False
        Try
            ' First of all check the output parameter
            If theClone Is Nothing Then
                theClone = New SortedDictionary(Of Integer, String)
                If theClone Is Nothing Then
                    addError(InfoLabel & "- unable to allocate clone memory" & "|" & "Message")
                    Exit Function
                End If
            End If
            Dim msgIdx As Integer
            For Each msgIdx In labelList.Keys
                ' Add throws on a message index already present in the clone, which stops the copy
                ' part way through and returns False.
                theClone.Add(msgIdx, labelList(msgIdx))
            Next
            ' A clone passed in with entries already gives a larger count. That is logged, and
            ' True is still returned.
            If theClone.Count <> labelList.Count Then
                addError(InfoLabel & "- error on messages cloning, different number" & "|" & theClone.Count & ":" & labelList.Count)
            End If
            Return True
        Catch ex As Exception
            addError(InfoLabel & "- unable to clone messages" & "|" & ex.Message)
        End Try
    End Function
End Class


Partial Public Class Language
    Inherits LogEventManagement.ClassLogIt
    Implements System.IDisposable
    ' **************************************************************
    ' ** Language management class, normally containing a file with text replacement for different language
    ' ** inheriting properties from Class ClassLogIt
    ' **************************************************************

    Public Property dataFile As String = Nothing
    Public Property Major As Integer
        Get
            ' Reads the version pair, which defaults to 1.0 until changed.
            Return versionFile(0)
        End Get
        Set(value As Integer)
            versionFile(0) = value
        End Set
    End Property

    Public Property Minor As Integer
        Get
            Return versionFile(1)
        End Get
        Set(value As Integer)
            versionFile(1) = value
        End Set
    End Property
    Private versionFile As Integer() = {1, 0}
    ' LabelCountry container list for all labels, with the key = country name (TString country code 3 char.)

    Private _currentCountry As String = DefaultCountryName
    ' Selected Country as a String container
    Public Property currentCountry As String
        Get
            Return _currentCountry
        End Get
        Set(value As String)
            ' Any value is accepted, including a country with no entry in _LabelsByCountry.
            _currentCountry = value
        End Set
    End Property

    ' Work in progress BusyDialog
    ' If working under the form to update global language table

    ' ********************** START initialization - variable, new, dispose
    Public Sub New(ByVal theFile As String, Optional ByVal activateLog As Boolean = True)
        ' This constructor adds no default messages. Version info is read only when the file
        ' opened.
        Try
            logActivity = activateLog
            InfoLabel = "Language"
            _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
            If _LabelsByCountry Is Nothing Then
                addError(InfoLabel & "- unable to allocate memory." & "|" & theFile)
            End If
            ' Try to open a specific file if it exist already or create a new one
            If Not OpenFromFile(theFile) Then
                logIt("New Language object without file initialization.")
                Exit Sub
            End If
            ' in the event the file was opening, get the version
            GetInfoFromXML()
        Catch ex As Exception
            addError(InfoLabel & "- new Language object." & "|" & ex.Message)
        End Try
    End Sub

    Public Sub New(Optional ByVal theFile As String = Nothing,
                   Optional ByVal theCaption As String = Nothing,
                   Optional ByVal activateLog As Boolean = True, Optional ByVal backupFileBefore As Boolean = False,
                   Optional ByVal backupFolder As String = Nothing, Optional addDefaultMessages As Boolean = True, Optional dontRunBack As Boolean = True)
        ' Initiate the object
        ' If no parameter was selected, just create a language object where countries could be added and saved after
        ' with the method "writeXmlToFile". Make sure the target folder was created before with the corresponding XML file
        Try
            logActivity = activateLog
            InfoLabel = "Language"
            _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
            If _LabelsByCountry Is Nothing Then
                addError(InfoLabel & "- unable to allocate memory." & "|" & theFile)
            End If
            ' Add a default list of messages if required
            If addDefaultMessages Then
                ' Defaults are added before the file is opened, so they exist even when no file is
                ' loaded.
                AddDefaultMessage(False)
            Else
                logIt("New language DB without default messages and labels.")
            End If
            ' Try to open a specific file if it exist already or create a new one
            If Not OpenFromFile(theFile, theCaption, backupFileBefore, backupFolder, dontRunBack) Then
                logIt("New Language object without file initialization.")
                ' Unlike the other constructor, GetInfoFromXML is not called here.
                Exit Sub
            End If

        Catch ex As Exception
            ' An exception leaves the object partly built. It is logged and not rethrown.
            addError(InfoLabel & "- new Language object." & "|" & ex.Message)
        End Try
    End Sub

    ' ***** Dispose object
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' remove object from memory
        Try
            If theBusyDialog IsNot Nothing Then
                theBusyDialog.Dispose()
            End If
            theBusyDialog = Nothing
            GC.SuppressFinalize(Me)
        Catch ex As Exception
            addError(InfoLabel & "- disposing Language object." & "|" & ex.Message)
        End Try
    End Sub
    ' ******************************* End of new - variable - dispose

    ' ****************** START public log and GUI functions
    Public Sub logIt(ByVal theInformation As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False)
        Try
            ' With logging off, information is dropped silently. Errors still go through addError.
            If Not logActivity Then
                Exit Sub
            End If
            WriteTheLog(theInformation, InfoLabel, displayIt, addEventSystem, False)
        Catch ex As Exception
            addError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message)
        End Try
    End Sub


#Region "Change status date, change status login"

    Public ReadOnly Property GetCreated As Date
        Get
            Return Created
        End Get
    End Property

    Public ReadOnly Property GetChanged As Date
        Get
            Return Changed
        End Get
    End Property

#End Region
#Region "Set/Get configuration"

    Public Property backupBeforeSaving() As Boolean
        Get
            ' Without loaded XML data, the getters below return fixed defaults and the setters do
            ' nothing.
            If _XmlData Is Nothing Then Return False
            Return _XmlData.backupBeforeSaving
        End Get
        Set(ByVal value As Boolean)
            If _XmlData IsNot Nothing Then _XmlData.backupBeforeSaving = value
        End Set
    End Property

    Public Property backupFolderTarget() As String
        Get
            If _XmlData Is Nothing Then Return Nothing
            Return _XmlData.backupFolderTarget
        End Get
        Set(ByVal value As String)
            ' take care to set back only an existing folder
            If _XmlData IsNot Nothing AndAlso IO.Directory.Exists(value) Then _XmlData.backupFolderTarget = value
        End Set
    End Property

    Public Property backupRotation() As Integer
        Get
            ' One is returned as the rotation when no XML data is loaded.
            If _XmlData Is Nothing Then Return 1
            Return _XmlData.backupRotation
        End Get
        Set(ByVal value As Integer)
            If _XmlData IsNot Nothing Then _XmlData.backupRotation = value
        End Set
    End Property

    Public Property backupMonth() As Boolean
        Get
            If _XmlData Is Nothing Then Return False
            Return _XmlData.backupMonth
        End Get
        Set(ByVal value As Boolean)
            If _XmlData IsNot Nothing Then _XmlData.backupMonth = value
        End Set
    End Property

#End Region
End Class

End Module
