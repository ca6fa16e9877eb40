' Wraps one XML file in an XmlDocument and offers path-based reads and writes of elements,
' attributes and lists, with optional encryption through AEScryptData and optional backups on
' save. Caller paths go through CheckRootPath, which prefixes the root element name, normalises
' slashes and passes every segment through checkNumericElement, so the names written and the names
' queried follow the same rule. Many operations load the file on demand when the document is
' Nothing, change it, then call SaveIt(AutoFileLoading); with AutoFileLoading on they also drop
' the document afterwards, so the next call rereads the file. Methods that chain several
' operations switch AutoFileLoading off and restore it in a Finally block, so the document they
' work on is not dropped midway. Methods catch their own errors, record them through addError or
' logIt, and report False, Nothing or -1.
Imports System.Web
Imports System.Xml
Imports System.Drawing
Imports System.Text
Imports System.IO
Imports LogEventManagement
Imports LibraryGlobal.CryptMgt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.FileSystem
Imports LibraryGlobal.StringMgnt

''' <summary>
''' Holds the tag, attribute and path names shared by code that builds or reads these XML files,
''' together with the XmlMgnt class that edits them.
''' </summary>
Public Module XmlDataMgnt
    '********************************************************************************************
    Private Const _InfoLabel As String = "XmlMgnt"
    '********************************************************************************************
    '********************************************************************************************
    'Const used to write Xml file
    '********************************************************************************************
    Public Const cXml As String = "xml"
    ''' <summary>
    ''' Evaluates to ".xml", built from cXml so the two stay in step.
    ''' </summary>
    Public Const cXmlExt As String = "." & cXml
    ''' <summary>
    ''' Absolute prefix matching the default rootName; because it starts with "/", CheckRootPath
    ''' keeps it as written instead of adding rootName, and callers append a name directly, e.g.
    ''' XmlRoot &amp; "Web" gives "/Root/Web".
    ''' </summary>
    Public Const XmlRoot As String = "/Root/"
    Public Const XmlPreferences As String = "Preferences"
    Public Const _LogoItem As String = "Logo"
    Public Const _DataItem As String = "Data"
    Public Const XmlWeb As String = "Web"
    Public Const webProtocol As String = "http://"
    Public Const _defaultRootWeb As String = webProtocol & "www."
    Public Const XmlCustoms As String = "Customs"
    Public Const XmlCustom As String = "Custom"
    Public Const XmlColumns As String = "Columns"
    Public Const XmlColumn As String = "Column"
    Public Const XmlGroups As String = "Groups"
    Public Const XmlItems As String = "Items"
    Public Const XmlItem As String = "Item"
    Public Const XmlTitle As String = "Title"
    Public Const XmlReference As String = "Reference"
    Public Const XmlSelected As String = "Selected"
    Public Const XmlUnSelected As String = "UnSelected"
    Public Const XmlBackup As String = "Backup"
    '********************************************************************************************
    'Const used to define Xmls Tag Element attributes
    '********************************************************************************************
    Public Const XMLid As String = "id"
    Public Const XMLnot As String = "not"
    ''' <summary>
    ''' Default attribute name for GetAttribute, GetAttributeInt and the Dictionary overloads of
    ''' GetAttributeList; lookups lowercase the requested name, so it must be stored in lower case.
    ''' </summary>
    Public Const XMLvalue As String = "value"
    Public Const XMLcount As String = "count"
    Public Const XMLcreated As String = "created"
    Public Const XMLaccessed As String = "accessed"
    Public Const XMLchanged As String = "changed"
    Public Const _dateAttr As String = "date"
    Public Const _keyAttr As String = "key"
    Public Const _typeAttr As String = "type"
    Public Const _statusAttr As String = "status"
    Public Const _tagAttr As String = "tag"
    Public Const _tagCount As String = "Count"
    '********************************************************************************************
    '********************************************************************************************
    'Const for the product maintenance notification
    '********************************************************************************************
    Public Const _majorVersion As String = "major"
    Public Const _minorVersion As String = "minor"
    '********************************************************************************************
    Public Const _LabelItem As String = "Label"
    ''' <summary>
    ''' Key used by XmlSetDictionaryList for an entry whose Label element is missing; since the
    ''' first of duplicate keys wins, several such entries collapse into one.
    ''' </summary>
    Public Const _Unknown As String = "Unknown"
    '********************************************************************************************
    Public Const XmlDate As String = "Date"
    '********************************************************************************************
    Public Const XmlDocument As String = "Document"
    ''' <summary>
    ''' Evaluates to "Document_id".
    ''' </summary>
    Public Const XmlDocumentId As String = XmlDocument & "_" & XMLid
    '********************************************************************************************
    '********************************************************************************************
    'Xml Class reading and writing in separated file
    '********************************************************************************************
    Public Class XmlMgnt
        Inherits ClassLogIt
        '********************************************************************************************
        '********************************************************************************************
        'Xml item data, file and doccument 
        '********************************************************************************************
        Private _theXmlFile As String = Nothing
        ''' <summary>
        ''' Setting the path does not reload anything; the document in memory stays until a load
        ''' replaces it, and the next save writes it to the new path.
        ''' </summary>
        Public Property theXmlFile As String
            Get
                Return _theXmlFile
            End Get
            Set(value As String)
                _theXmlFile = value
            End Set
        End Property
        ''' <summary>
        ''' In-memory document; Nothing means not loaded, and methods that load lazily then read
        ''' _theXmlFile again through LoadTheFile.
        ''' </summary>
        Private _theXmlDoc As XmlDocument = Nothing
        ''' <summary>
        ''' Exposes the live document, so changes made through it are written by the next successful
        ''' SaveIt.
        ''' </summary>
        Public ReadOnly Property theXmlDoc As XmlDocument
            Get
                Return _theXmlDoc
            End Get
        End Property
        '********************************************************************************************
        Private _AutoFileLoading As Boolean = False
        ''' <summary>
        ''' Defaults to True, which makes SaveIt write on each change even when called with
        ''' forceSaving False.
        ''' </summary>
        Public Property AutoFileSaving As Boolean = True
        ''' <summary>
        ''' When on, many methods set the document to Nothing after their work, so the file becomes
        ''' the only lasting copy and each call rereads it.
        ''' </summary>
        Public Property AutoFileLoading As Boolean
            Get
                Return _AutoFileLoading
            End Get
            Set(value As Boolean)
                _AutoFileLoading = value
                ' Turning auto loading on forces auto saving, because the document is discarded
                ' after each change and unsaved edits would vanish with it; turning it off leaves
                ' AutoFileSaving unchanged.
                If _AutoFileLoading Then AutoFileSaving = True
            End Set
        End Property
        '********************************************************************************************
        '********************************************************************************************
        Public Property backupBeforeSaving As Boolean = False
        Public Property backupFolderTarget As String = Nothing
        Public Property backupRotation As Integer = 1
        Public Property backupMonth As Boolean = False
        '********************************************************************************************
        Public Property Caption As String = Application.ProductName
        ''' <summary>
        ''' Name of the document element; CheckRootPath prefixes it to relative paths and CreateRoot
        ''' writes it as the root tag.
        ''' </summary>
        Public Property rootName() As String = "Root"
        '********************************************************************************************
        Public Sub New(ByVal theFile As String, Optional ByVal autoLoad As Boolean = True, Optional ByVal theCaption As String = Nothing, Optional ByVal theRootName As String = "Root", Optional ByVal activateLog As Boolean = False, Optional ByVal uncryptKey As String = Nothing, Optional ByVal backupFileBefore As Boolean = False, Optional ByVal backupFolder As String = Nothing)
            Try
                '***************************************************
                _AutoFileLoading = autoLoad
                _theXmlFile = theFile
                _theXmlDoc = Nothing
                rootName = theRootName
                logActivity = activateLog
                InfoLabel = _InfoLabel
                backupBeforeSaving = backupFileBefore
                backupFolderTarget = backupFolder
                ' An empty or Nothing caption keeps Application.ProductName.
                If Len(theCaption) > 0 Then Caption = theCaption
                '***************************************************
                If Len(theFile) > 0 Then
                    ' With an existing file and autoLoad False the document stays Nothing, and
                    ' methods that load lazily read the file on first use.
                    If IO.File.Exists(theFile) Then
                        If autoLoad Then
                            LoadTheFile(_theXmlFile, uncryptKey)
                        End If
                    Else
                        ' CreateRoot returns at once when rootName is empty, leaving the object
                        ' without a document.
                        CreateRoot()
                    End If
                End If
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- new Xml object: " & ex.Message & "|" & theFile)
            End Try
        End Sub
        '********************************************************************************************
        Public Sub New(Optional ByVal activateLog As Boolean = False, Optional ByVal backupFileBefore As Boolean = False, Optional ByVal backupFolder As String = Nothing)
            Try
                '***************************************************
                _theXmlFile = Nothing
                _theXmlDoc = Nothing
                logActivity = activateLog
                InfoLabel = _InfoLabel
                backupBeforeSaving = backupFileBefore
                backupFolderTarget = backupFolder
            Catch ex As Exception
                addError(InfoLabel & "- new object: " & activateLog & "|" & ex.Message)
            End Try
        End Sub
        '********************************************************************************************
        Public Function SaveIt(Optional ByVal forceSaving As Boolean = False, Optional ByVal uncryptKey As String = Nothing, Optional ByVal saveFileBefore As Boolean = False) As Boolean
            SaveIt = False
            Try
                '********************************************************************************************
                If (AutoFileSaving Or forceSaving) AndAlso _theXmlDoc IsNot Nothing Then
                    '********************************************************************************************
                    'Backup file before proceeding new information
                    '********************************************************************************************
                    If (backupBeforeSaving Or saveFileBefore) And Len(backupFolderTarget) >= 0 Then
                        ' The backups run before the new content replaces the file, so they hold
                        ' the previously saved state.
                        logIt("Backuping file to: " & backupFolderTarget)
                        ' RotaBackupFile receives the rotation count and an "sav" extension; a
                        ' False result is only logged and the save still proceeds.
                        If Not RotaBackupFile(_theXmlFile, backupRotation, backupFolderTarget, "sav", True, False, "") Then
                            logIt("Unable to back up file before [" & backupFolderTarget & "]")
                        End If
                        '********************************************************************************************
                        If backupMonth Then
                            ' The month formatted with "0#" gives a two-digit suffix, e.g. March
                            ' gives "_03", so the same name recurs for that month every year.
                            If Not BackupFile(_theXmlFile, "bak", True, False, backupFolderTarget, "_" & Format(Now.Month, "0#")) Then
                                logIt("Unable to execute monthly backup file in [" & backupFolderTarget & "]")
                            End If
                        End If
                    End If
                    '********************************************************************************************
                    'File ready for saving process
                    '********************************************************************************************
                    If Len(uncryptKey) > 0 Then
                        ' The temp file holds the plain XML only until CryptFile has produced the
                        ' encrypted target.
                        Dim _tempXmlFile As String = GetTempFile(".tmp")
                        Dim _cryptXml As AEScryptData = New AEScryptData(uncryptKey, logActivity)
                        If _cryptXml IsNot Nothing Then
                            _theXmlDoc.Save(_tempXmlFile)
                            ' SaveIt takes CryptFile's result; a False result is logged but the
                            ' checks below still run.
                            SaveIt = _cryptXml.CryptFile(_tempXmlFile, _theXmlFile)
                            If Not SaveIt Then addError(InfoLabel & "- saving data operation failed." & "|" & _theXmlFile)
                            ' If CryptFile left no target file, the plain temp file is moved into
                            ' its place so the data is still written.
                            If Not IO.File.Exists(_theXmlFile) Then
                                addError(InfoLabel & "- crypting data operation failed.")
                                IO.File.Move(_tempXmlFile, _theXmlFile)
                            End If
                            ' After a move the temp path no longer exists; File.Delete does not
                            ' raise for a missing file.
                            IO.File.Delete(_tempXmlFile)
                        End If
                        _cryptXml = Nothing
                    Else
                        ' Plain saving reports True as soon as Save returns; an exception from
                        ' Save ends in the Catch and leaves False.
                        _theXmlDoc.Save(_theXmlFile)
                        SaveIt = True
                        Exit Function
                    End If
                End If
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- unable to save data to the file: " & _theXmlFile & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function LoadIt(Optional ByVal uncryptKey As String = Nothing) As Boolean
            LoadIt = False
            Try
                _theXmlDoc = Nothing
                _theXmlDoc = New XmlDocument
                '********************************************************************************************
                'Configuration file redefinition
                '********************************************************************************************
                If _theXmlDoc IsNot Nothing Then
                    ' A Nothing XmlResolver stops the document from fetching external DTDs or
                    ' entities referenced by the file while loading.
                    _theXmlDoc.XmlResolver = Nothing
                    If Len(uncryptKey) > 0 Then
                        Dim _cryptXml As AEScryptData = New AEScryptData(uncryptKey, logActivity)
                        If _cryptXml IsNot Nothing Then
                            Dim _tempXmlFile As String = GetTempFile(".tmp")
                            Try
                                ' The decrypted copy exists only inside this Try; the Finally
                                ' deletes it whether or not Load succeeds.
                                LoadIt = _cryptXml.UncryptFile(_theXmlFile, _tempXmlFile)
                                If LoadIt Then
                                    _theXmlDoc.Load(_tempXmlFile)
                                Else
                                    logIt("Unable to uncrypt file: " & _theXmlFile)
                                End If
                            Finally
                                IO.File.Delete(_tempXmlFile)
                            End Try
                            _cryptXml = Nothing
                        End If
                    Else
                        ' Plain loading reports True as soon as Load returns; malformed XML raises
                        ' and ends in the outer Catch with False.
                        _theXmlDoc.Load(_theXmlFile)
                        LoadIt = True
                        Exit Function
                    End If
                End If
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- unable to load data from the file: " & _theXmlFile & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function LoadTheFile(Optional ByVal theFile As String = Nothing, Optional ByVal uncryptKey As String = Nothing) As Boolean
            LoadTheFile = False
            Try
                '***************************************************
                If Len(theFile) > 0 Then _theXmlFile = theFile
                If IO.File.Exists(_theXmlFile) Then
                    LoadTheFile = LoadIt(uncryptKey)
                    Exit Function
                End If
            Catch ex As Exception
                addError(InfoLabel & "- unable to load the file: " & theFile & "|" & ex.Message)
                '********************************************************************************************
                _theXmlDoc = Nothing
                _theXmlFile = Nothing
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        Public Function CreateRoot(Optional ByVal theCommentValue As String = Nothing, Optional ByVal theMainRoot As String = Nothing) As Boolean
            CreateRoot = False
            Try
                '***************************************************
                If Len(rootName) <= 0 Then Exit Function
                If Len(_theXmlFile) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc IsNot Nothing Then
                    _theXmlDoc = Nothing
                End If
                '********************************************************************************************
                _theXmlDoc = New XmlDocument
                If _theXmlDoc IsNot Nothing Then

                    ' Doubled quotes inside the VB literal produce created="..." in the XML;
                    ' ToShortDateString follows the current culture, so the attribute format
                    ' depends on machine settings.
                    _theXmlDoc.LoadXml("<?xml version='1.0' encoding='ISO-8859-1'?>" & vbCrLf & _
                                        "<" & rootName & " created=""" & Now.ToShortDateString & """>" & vbCrLf & _
                                           "</" & rootName & ">" & vbCrLf)

                    If Len(theCommentValue) > 0 Then
                        ' The spaces pad the comment so it reads as <!-- text --> in the file.
                        Dim _commError As XmlComment = _theXmlDoc.CreateComment(" " & theCommentValue & " ")
                        Dim _RootElement As XmlElement = _theXmlDoc.DocumentElement
                        _theXmlDoc.InsertBefore(_commError, _RootElement)
                    End If
                    '********************************************************************************************
                    If Len(theMainRoot) > 0 Then
                        ' CreateNode resolves XmlRoot through CheckRootPath to "/Root" and appends
                        ' theMainRoot there, saving as it goes.
                        Dim _custRoot As XmlNode = CreateNode(XmlRoot, theMainRoot)
                        If _custRoot Is Nothing Then
                            logIt("Unable to add main default node: " & XmlRoot & theMainRoot)
                        End If
                    End If
                    '***************************************************
                    SaveIt(AutoFileLoading)

                    CreateRoot = True
                End If

                ' With auto loading, the new root lives only in the file from here on.
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- adding root failed: " & ex.Message & "|" & rootName)
            End Try
        End Function
        '********************************************************************************************
        Public Function CreateDefaultRoot(Optional ByVal theMainRoot As String = Nothing) As Boolean
            CreateDefaultRoot = False
            Try
                CreateDefaultRoot = CreateRoot("Product: " & Application.ProductName & " - Release: " & Application.ProductVersion, theMainRoot)
            Catch ex As Exception
                addError(InfoLabel & "- adding default root failed: " & ex.Message & "|" & rootName)
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        'Handling XML Document
        '********************************************************************************************
        Public Function XmlPushList(ByRef theMain As XmlNode, ByVal thePath As String, ByVal CategoryList As List(Of String), Optional ByVal subPath As String = "Categories") As Boolean
            XmlPushList = False
            Try
                '********************************************************************************************
                If Not theMain Is Nothing AndAlso Not CategoryList Is Nothing Then
                    '********************************************************************************************
                    logIt("Adding category list: " & subPath)
                    ' CreateNode first attaches the container under the node at thePath;
                    ' AppendChild on theMain then moves it there, since a DOM node has only one
                    ' parent.
                    Dim _categories As XmlNode = CreateNode(thePath, subPath)
                    If _categories IsNot Nothing Then
                        If theMain.AppendChild(_categories) Is Nothing Then
                            logIt("Unable to add sub node: " & subPath)
                        Else
                            '********************************************************************************************
                            Dim _category As XmlNode
                            ' The counter runs from 1 to Count and reads index _cpt - 1; an empty
                            ' list leaves just the empty container.
                            For _cpt As Integer = 1 To CategoryList.Count
                                ' Each Category is created under the first node matching
                                ' thePath/subPath.
                                _category = CreateNode(thePath & "/" & subPath, "Category")
                                If _category IsNot Nothing Then
                                    ' CStr(Nothing) fills theIdAttributes, so addElement adds no
                                    ' id attribute and Data carries only the text.
                                    addElement(_category, _DataItem, CategoryList(_cpt - 1).ToString, CStr(Nothing), XMLid)
                                Else
                                    logIt("Unable to add node: " & thePath & "/" & subPath & "/Category")
                                End If
                                '********************************************************************************************
                                If _categories.AppendChild(_category) Is Nothing Then
                                    addError(InfoLabel & "- unable to add child node.|Category")
                                End If
                            Next
                            '********************************************************************************************
                        End If
                    End If
                    XmlPushList = True
                    Exit Function
                End If
            Catch ex As Exception
                addError(InfoLabel & "- pushing category list to Nodes operation failed: " & subPath & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function XmlSetList(ByVal theNode As XmlNode, ByRef CategoryList As List(Of String), Optional ByVal subPath As String = "Categories") As Boolean
            XmlSetList = False
            Try
                If Not theNode Is Nothing Then
                    ' subPath is evaluated as XPath relative to theNode.
                    If theNode.SelectSingleNode(subPath) Is Nothing Then Exit Function
                    '********************************************************************************************
                    logIt("Loading categories list: " & subPath)
                    '********************************************************************************************
                    If CategoryList IsNot Nothing Then
                        CategoryList.Clear()
                        CategoryList = Nothing
                    End If
                    '********************************************************************************************
                    CategoryList = New List(Of String)
                    If CategoryList Is Nothing Then
                        logIt("Unable to load Xml categories list information in null object: " & subPath)
                    Else
                        For Each _mainNode As XmlNode In theNode.SelectSingleNode(subPath).ChildNodes
                            If _mainNode.SelectSingleNode(_DataItem) IsNot Nothing Then
                                ' List.Contains compares strings case-sensitively, so "Red" and
                                ' "red" both stay.
                                If Not CategoryList.Contains(_mainNode.SelectSingleNode(_DataItem).InnerText) Then
                                    CategoryList.Add(_mainNode.SelectSingleNode(_DataItem).InnerText)
                                End If
                            End If
                        Next
                        XmlSetList = True
                    End If
                Else
                    logIt("Unable to load Xml categories list from null Node: " & subPath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting category list from Nodes operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        Public Function XmlPushDictionaryList(ByRef theMain As XmlNode, ByVal thePath As String, ByVal customDetail As Dictionary(Of String, String), Optional ByVal theSubPath As String = "Customs") As Boolean
            XmlPushDictionaryList = False
            Dim _autoFile As Boolean = AutoFileLoading
            ' Auto loading is switched off so the nodes built below stay in the loaded document.
            ' The Finally block restores it.
            AutoFileLoading = False
            Try
                '********************************************************************************************
                If Not theMain Is Nothing And Len(thePath) > 0 And Len(theSubPath) > 0 Then
                    If Not customDetail Is Nothing Then
                        '********************************************************************************************
                        logIt("Adding dictionary list: " & theSubPath)
                        ' The container is first placed under the node at thePath by CreateNode,
                        ' then moved under theMain by AppendChild.
                        Dim _customs As XmlNode = CreateNode(thePath, theSubPath)
                        If _customs IsNot Nothing Then
                            If theMain.AppendChild(_customs) Is Nothing Then
                                addError(InfoLabel & "- unable to add dictionary node: |" & thePath & "/" & theSubPath)
                            Else
                                '********************************************************************************************
                                Dim _custom As XmlNode, _key As String
                                For Each _key In customDetail.Keys
                                    _custom = CreateNode(thePath & "/" & theSubPath, XmlCustom)
                                    If _custom IsNot Nothing Then
                                        If _customs.AppendChild(_custom) Is Nothing Then
                                            addError(InfoLabel & "- unable to add child node: " & _key & "|" & thePath & "/" & theSubPath & "/Custom")
                                        Else
                                            ' The Label is written even when the value is empty,
                                            ' so the key survives; reading back then gives "" for
                                            ' the missing Data.
                                            addElement(_custom, _LabelItem, _key, CStr(Nothing), XMLid)
                                            If Len(customDetail.Item(_key)) > 0 Then addElement(_custom, _DataItem, customDetail.Item(_key).ToString, CStr(Nothing), XMLid)
                                        End If
                                    Else
                                        logIt("Unable to add node: " & thePath & "/" & theSubPath & "/Custom")
                                    End If
                                Next
                                '********************************************************************************************
                                XmlPushDictionaryList = True
                            End If
                        End If
                        '********************************************************************************************
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- pushing dictionary list to Nodes operation failed: " & thePath & "/" & theSubPath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function XmlSetDictionaryList(ByVal theNode As XmlNode, ByRef customDetail As Dictionary(Of String, String)) As Boolean
            XmlSetDictionaryList = False
            Try
                If Not theNode Is Nothing Then
                    logIt("Loading dictionary list().")

                    Dim customKey As String = _Unknown
                    Dim customValue As String = Nothing
                    If customDetail IsNot Nothing Then
                        customDetail.Clear()
                        customDetail = Nothing
                    End If
                    customDetail = New Dictionary(Of String, String)
                    If customDetail IsNot Nothing Then
                        For Each _customNode As XmlNode In theNode.ChildNodes
                            customKey = _Unknown
                            customValue = ""
                            If _customNode.SelectSingleNode(_LabelItem) IsNot Nothing Then customKey = _customNode.SelectSingleNode(_LabelItem).InnerText
                            If _customNode.SelectSingleNode(_DataItem) IsNot Nothing Then customValue = _customNode.SelectSingleNode(_DataItem).InnerText
                            If Not customDetail.ContainsKey(customKey) Then
                                customDetail.Add(customKey, customValue)
                            Else
                                logIt("Unable to add dictionary field in object list with duplicate key: " & customKey)
                            End If
                        Next
                        XmlSetDictionaryList = True
                    End If
                Else
                    logIt("Unable to load Xml dictionary list from null Node.")
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting dictionary list from Nodes operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function XmlPushSortedList(ByRef theMain As XmlNode, ByVal thePath As String, ByVal customDetail As SortedList(Of Integer, String), Optional ByVal theSubPath As String = "Custom") As Boolean
            XmlPushSortedList = False
            Dim _autoFile As Boolean = AutoFileLoading
            ' Auto loading is switched off so the nodes built below stay in the loaded document.
            ' The Finally block restores it.
            AutoFileLoading = False
            Try
                If Not theMain Is Nothing And Len(thePath) > 0 And Len(theSubPath) > 0 Then
                    ' Exit Function inside the Try still runs the Finally, so AutoFileLoading is
                    ' restored and the result stays False.
                    If customDetail Is Nothing Then Exit Function
                    '********************************************************************************************
                    logIt("Adding sorted list: " & theSubPath)
                    Dim _subVal As Integer
                    Dim _custom As XmlNode
                    For Each _subVal In customDetail.Keys
                        _custom = CreateNode(thePath, theSubPath)
                        If _custom IsNot Nothing Then
                            If theMain.AppendChild(_custom) Is Nothing Then
                                addError(InfoLabel & "- unable to add child node: " & _subVal & "|" & thePath & "/" & theSubPath)
                            Else
                                ' CreateAttribute needs the loaded document and returns Nothing
                                ' without one; SetAttribute then does nothing for that entry.
                                SetAttribute(_custom, CreateAttribute(XMLid, _subVal.ToString))
                                ' A Nothing value makes ToString raise, and the Catch ends the
                                ' whole push with False.
                                addElement(_custom, _DataItem, customDetail(_subVal).ToString, CStr(Nothing), XMLid)
                            End If
                        Else
                            logIt("Unable to add node: " & thePath & "/" & theSubPath)
                        End If
                    Next
                    ' True is returned after the loop whatever happened to single entries, whose
                    ' failures were only logged.
                    Return True
                Else
                    logIt("Unable to save Xml sorted list from null Node: " & thePath & "/" & theSubPath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- pushing sorted list to Nodes operation failed." & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function XmlSetSortedList(ByVal theNode As XmlNode, ByRef customDetail As SortedList(Of Integer, String)) As Boolean
            XmlSetSortedList = False
            Try
                If Not theNode Is Nothing Then
                    logIt("Loading customs string list().")
                    Dim customKey As Integer = 0
                    Dim customValue As String = Nothing
                    If customDetail IsNot Nothing Then
                        customDetail.Clear()
                        customDetail = Nothing
                    End If
                    customDetail = New SortedList(Of Integer, String)
                    If customDetail IsNot Nothing Then
                        For Each _customNode As XmlNode In theNode.ChildNodes
                            ' GetAttribute looks the name up in lower case, so the stored
                            ' attribute must be "id".
                            customKey = GetAttribute(_customNode, XMLid)
                            If _customNode.SelectSingleNode(_DataItem) IsNot Nothing Then
                                customValue = _customNode.SelectSingleNode(_DataItem).InnerText
                                If Not customDetail.ContainsKey(customKey) Then
                                    customDetail.Add(customKey, customValue)
                                Else
                                    logIt("Unable to add custom field in sorted list with duplicate key: [" & customKey & "] " & customValue)
                                End If
                            Else
                                logIt("Unable to add custom field in sorted list with empty value: " & customKey)
                            End If
                        Next
                        XmlSetSortedList = True
                    End If
                Else
                    logIt("Unable to load Xml sorted list from null Node.")
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting sorted list from Nodes operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        Public Function XmlPushSortedList(ByRef theMain As XmlNode, ByVal thePath As String, ByVal customDetail As SortedList(Of Integer, String()), Optional ByVal theSubPath As String = "Custom") As Boolean
            XmlPushSortedList = False
            Try
                If Not theMain Is Nothing And Len(thePath) > 0 Then
                    If customDetail Is Nothing Then Exit Function
                    '********************************************************************************************
                    logIt("Adding sorted list: " & thePath)
                    Dim _subVal As Integer
                    Dim _custom As XmlNode
                    For Each _subVal In customDetail.Keys
                        _custom = CreateNode(thePath, theSubPath)
                        If _custom IsNot Nothing Then
                            If theMain.AppendChild(_custom) Is Nothing Then
                                addError(InfoLabel & "- unable to add child node.|" & thePath & "/" & theSubPath)
                            Else
                                SetAttribute(_custom, CreateAttribute(XMLid, _subVal.ToString))
                                ' A Nothing array makes Join or the lookup raise, ending the push
                                ' in the Catch with False.
                                addElement(_custom, _DataItem, Join(customDetail(_subVal), "]|["), CStr(Nothing), XMLid)
                            End If
                        Else
                            logIt("Unable to add node: " & thePath & "/" & theSubPath)
                        End If
                    Next
                    Return True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- pushing sorted list to Nodes operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function XmlSetSortedList(ByVal theNode As XmlNode, ByRef customDetail As SortedList(Of Integer, String())) As Boolean
            XmlSetSortedList = False
            Try
                If Not theNode Is Nothing Then
                    logIt("Loading customs list().")
                    Dim _customKey As Integer = 0
                    Dim _customValue() As String = Nothing
                    If customDetail IsNot Nothing Then
                        customDetail.Clear()
                        customDetail = Nothing
                    End If
                    customDetail = New SortedList(Of Integer, String())
                    If customDetail IsNot Nothing Then
                        For Each _customNode As XmlNode In theNode.ChildNodes
                            _customKey = GetAttribute(_customNode, XMLid)
                            If _customNode.SelectSingleNode(_DataItem) IsNot Nothing Then
                                ' Splits the child's whole InnerText, which equals the Data text
                                ' when Data is the child's only text; "a]|[b" gives {"a","b"}, and
                                ' an empty Data gives a one-element array holding "".
                                _customValue = Split(_customNode.InnerText, "]|[")
                                If Not customDetail.ContainsKey(_customKey) Then
                                    customDetail.Add(_customKey, _customValue)
                                Else
                                    logIt("Unable to add custom field in sorted list() with duplicate key: [" & _customKey & "] ")
                                End If
                            Else
                                logIt("Unable to add custom field in sorted list() with empty value: " & _customKey)
                            End If
                        Next
                        XmlSetSortedList = True
                    End If
                Else
                    logIt("Unable to load Xml sorted list() from null Node.")
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting sorted list() from Nodes operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        Public Function CheckCustom(ByVal thePath As String, Optional ByVal theSubPath As String = "Customs") As Boolean
            CheckCustom = False
            Try
                Dim _ThisNode As XmlNode = GetNode(thePath & "/" & theSubPath)
                If _ThisNode IsNot Nothing Then
                    '********************************************************************************************
                    'Checking if there is at least one none empty custom 
                    '********************************************************************************************
                    For Each _mainNode As XmlNode In _ThisNode.ChildNodes
                        If _mainNode.SelectSingleNode(_DataItem) IsNot Nothing Then
                            ' Trim makes text made only of spaces count as empty.
                            If Len(Trim(_mainNode.SelectSingleNode(_DataItem).InnerText)) > 0 Then
                                CheckCustom = True
                                Exit For
                            End If
                        End If
                    Next
                    '********************************************************************************************
                    If CheckCustom Then Exit Function
                    '********************************************************************************************
                    logIt("Remove all empty subnodes, because there is no custom value.")
                    ' RemoveAll also removes the container's attributes, not only its children;
                    ' the empty container element itself stays in place.
                    _ThisNode.RemoveAll()
                    ' Forces the write whatever AutoFileSaving says.
                    CheckCustom = SaveIt(True)
                Else
                    logIt("No custom values in Xml data: " & thePath & "/" & theSubPath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- checking custom Nodes operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function CheckWeb(ByVal theRoot As String) As Boolean
            CheckWeb = False
            Dim _autoFile As Boolean = AutoFileLoading
            ' Auto loading is off so the node found by GetNode belongs to the same document that
            ' SetElementValue and SaveIt then use.
            AutoFileLoading = False
            Try
                Dim _ThisNode As XmlNode = GetNode(theRoot & XmlWeb)
                If _ThisNode IsNot Nothing Then
                    If UCase(_ThisNode.InnerText) = UCase(_defaultRootWeb) Then
                        If SetElementValue(theRoot & XmlWeb, Nothing) Then

                            logIt("No web Node in Xml data: " & _ThisNode.InnerText & " - " & _defaultRootWeb)
                            ' The result is that of the forced save, so a failed write reports
                            ' False even though the value was changed in memory.
                            CheckWeb = SaveIt(True)
                        Else
                            logIt("Unable to update web Node with the empty value: " & theRoot & XmlWeb)
                        End If
                    Else
                        CheckWeb = True
                    End If
                Else
                    logIt("No web Node in Xml data: " & theRoot & XmlWeb)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- checking web Node operation failed." & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function SaveLogo(ByVal theRoot As String, ByVal theLogoFile As String) As Boolean
            SaveLogo = False
            Try
                If Len(theRoot) > 0 And Len(theLogoFile) > 0 Then
                    Dim _logoNode As XmlNode = GetNode(theRoot & _LogoItem)
                    If _logoNode IsNot Nothing Then

                        logIt("Extract logo data from Xml object")

                        ' Convert.FromBase64String raises FormatException for text that is not
                        ' valid Base64, which ends in the Catch.
                        Dim bytes() As Byte = Convert.FromBase64String(_logoNode.InnerText)
                        Dim _memStream As MemoryStream = New MemoryStream(bytes)
                        If _memStream IsNot Nothing Then
                            Dim _network_logo As Image = Image.FromStream(_memStream)
                            If _network_logo IsNot Nothing Then
                                ' _logoNode is part of the loaded document, so its text already
                                ' holds the file name before SetElementValue writes the same value
                                ' again.
                                _logoNode.InnerText = theLogoFile

                                logIt("Save logo to PNG file: " & _logoNode.InnerText)
                                ' Saves to the path just stored in the node, i.e. theLogoFile, in
                                ' PNG format whatever the source format was.
                                _network_logo.Save(_logoNode.InnerText, Imaging.ImageFormat.Png)

                                If Not SetElementValue(theRoot & _LogoItem, _logoNode.InnerText) Then
                                    logIt("Unable to update Logo value with the image file name: " & theRoot & _LogoItem)
                                Else
                                    SaveLogo = SaveIt(True)
                                End If
                                _network_logo.Dispose()
                            End If
                            ' The stream is disposed only after the image, because a GDI+ image
                            ' created from a stream needs that stream for its whole lifetime.
                            _memStream.Dispose()
                            _memStream = Nothing
                        End If
                    Else
                        logIt("No logo Node in Xml data")
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- recording Xml logo operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function CheckXmlPath(ByVal thePath As String) As String
            Dim _xmlPath As String = Trim(thePath)
            Dim TabSeparator As String = "/"
            Try
                _xmlPath = Replace(_xmlPath, "\", TabSeparator)
                If Right(_xmlPath, 1) <> TabSeparator Then
                    _xmlPath = _xmlPath & TabSeparator
                End If
            Catch ex As Exception
                addError(InfoLabel & "- checking xml path operation failed: " & ex.Message & "|" & thePath)
            Finally
                CheckXmlPath = _xmlPath
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        Public Function CheckRootPath(ByVal thePath As String) As String
            CheckRootPath = Trim(thePath)
            Try
                ' A path already starting with "/" keeps its own first segment, so absolute paths
                ' may name a root other than rootName.
                If Left(thePath, 1) <> "/" Then
                    CheckRootPath = "/" & rootName
                    If Len(thePath) > 0 Then CheckRootPath = CheckRootPath & "/" & thePath.Trim
                End If
                CheckRootPath = Replace(CheckRootPath, "\", "/")
                CheckRootPath = Replace(CheckRootPath, "//", "/")
                ' Only one trailing slash is removed, so Split yields an empty first item followed
                ' by the names.
                If Right(CheckRootPath, 1) = "/" Then CheckRootPath = Left(CheckRootPath, Len(CheckRootPath) - 1)
                Dim _itemList() As String = Split(CheckRootPath, "/")
                CheckRootPath = Nothing
                ' The loop starts at 1 to skip the empty item before the first slash.
                For _cpt As Integer = 1 To _itemList.Length - 1
                    CheckRootPath = CheckRootPath & "/" & checkNumericElement(_itemList(_cpt))
                Next
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- unable to check the path: " & ex.Message & "|" & thePath)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetParentPath(ByVal thePath As String) As String
            GetParentPath = Nothing
            Dim _cpt As Integer
            Try
                GetParentPath = CheckRootPath(thePath)
                '********************************************************************************************
                Dim _AllPath() As String = Split(GetParentPath, "/")
                GetParentPath = Nothing
                For _cpt = 1 To _AllPath.Length - 2
                    GetParentPath = GetParentPath & "/" & _AllPath(_cpt)
                Next
                logIt("Path parent: " & GetParentPath & ":" & thePath)
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- unable to build the parent path: " & ex.Message & "|" & thePath)
                '********************************************************************************************
            End Try
        End Function
        '********************************************************************************************
        ''' <summary>
        ''' check if the path exists in the Xml document, loading the file when the document is null
        ''' </summary>
        Public Function isPathExist(ByVal thePath As String) As Boolean
            '********************************************************************************************
            isPathExist = False
            Try
                ' An empty path returns False without loading; this overload keeps the document
                ' loaded afterwards even with auto loading on.
                If Len(thePath) > 0 Then
                    '********************************************************************************************
                    If _theXmlDoc Is Nothing Then
                        If Not LoadTheFile(_theXmlFile) Then Exit Function
                    End If
                    '********************************************************************************************
                    Dim _xmlNode As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    ' Any match counts; when the path selects several nodes only the first is
                    ' fetched.
                    If _xmlNode IsNot Nothing Then
                        isPathExist = True
                    End If
                    _xmlNode = Nothing
                End If
            Catch ex As Exception
                addError(InfoLabel & "- existing path test failed: " & ex.Message & "|" & thePath)
            End Try
        End Function
        '********************************************************************************************
        Public Function isPathExist(ByVal thePath As String, ByVal addIt As Boolean, Optional ByVal pathToAdd As String = Nothing) As Integer
            '********************************************************************************************
            isPathExist = -1
            ' The result mixes existence and size: the child count of the first matching node when
            ' it exists, so 0 for an empty node; -1 when it is missing and addIt is False or the
            ' file cannot be loaded; and 0 after creating it. Callers testing > 0 therefore treat
            ' an existing but childless node like a missing one.
            Try
                If Len(thePath) > 0 Then
                    '********************************************************************************************
                    If _theXmlDoc Is Nothing Then
                        If Not LoadTheFile(_theXmlFile) Then Exit Function
                    End If
                    '********************************************************************************************
                    Dim _xmlNode As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    If _xmlNode IsNot Nothing Then
                        ' A matching node with three child nodes gives 3; text and comment nodes
                        ' count as children too.
                        isPathExist = _xmlNode.ChildNodes.Count
                    Else
                        If addIt Then
                            '********************************************************************************************
                            'create the maximum from the main root, with the subpath if necessary, only the 1st instance.
                            '********************************************************************************************
                            Dim _mainRoot As String = CheckRootPath("")
                            ' The root prefix is cut out of pathToAdd, or thePath when that is
                            ' empty, and the rest is split on "/": "/Root/A/B" becomes "", "A",
                            ' "B", and the empty item is skipped below.
                            Dim _Items = Split(Replace(IIf(Len(pathToAdd) > 0, pathToAdd, thePath).ToString, _mainRoot, Nothing), "/")
                            _xmlNode = _theXmlDoc.SelectSingleNode(_mainRoot)
                            If _xmlNode IsNot Nothing Then
                                '********************************************************************************************
                                Dim _subItem As String
                                For Each _subItem In _Items
                                    If Len(_subItem) > 0 Then
                                        ' Names pass through checkNumericElement so they match
                                        ' what CheckRootPath will query later.
                                        _subItem = checkNumericElement(_subItem)
                                        _mainRoot = _mainRoot & "/" & _subItem
                                        If _theXmlDoc.SelectSingleNode(_mainRoot) Is Nothing Then
                                            '********************************************************************************************
                                            Dim _newNode As XmlElement = _theXmlDoc.CreateElement(_subItem)
                                            If Not _newNode Is Nothing Then
                                                ' AppendChild returns the appended node, which
                                                ' becomes the parent for the next segment.
                                                _xmlNode = _xmlNode.AppendChild(_newNode)
                                                If _xmlNode Is Nothing Then
                                                    Exit For
                                                End If
                                            Else
                                                Exit For
                                            End If
                                        Else
                                            ' An existing segment is reused as the parent for the
                                            ' next one; the full path selects its first match.
                                            _xmlNode = _theXmlDoc.SelectSingleNode(_mainRoot)
                                        End If
                                    End If
                                Next
                                SaveIt(AutoFileLoading)
                            End If
                            isPathExist = 0
                        End If
                        '********************************************************************************************
                    End If
                    ' Drops the document after the test when auto loading, whichever branch ran.
                    If AutoFileLoading Then _theXmlDoc = Nothing
                End If
            Catch ex As Exception
                addError(InfoLabel & "- existing path test failed: " & ex.Message & "|" & thePath)
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        Public Function CreatePath(ByVal thePath As String, Optional ByVal thePosition As Integer = -1) As Boolean
            CreatePath = False
            Try
                If Len(thePath) > 0 Then
                    '********************************************************************************************
                    If _theXmlDoc Is Nothing Then Exit Function
                    '********************************************************************************************
                    Dim _parentPath As String, _itemNode As XmlNode = Nothing, _parentNode As XmlNode = Nothing
                    Dim _AllPath() As String = Split(CheckRootPath(thePath), "/")
                    '********************************************************************************************
                    For _cpt As Integer = 1 To _AllPath.Length - 1
                        ' _parentPath starts as Nothing, so the first pass gives "/" followed by
                        ' the first name.
                        _parentPath = _parentPath & "/" & _AllPath(_cpt)
                        '********************************************************************************************
                        _itemNode = _theXmlDoc.SelectSingleNode(_parentPath)
                        If _itemNode Is Nothing Then
                            _itemNode = _theXmlDoc.CreateNode(XmlNodeType.Element, _AllPath(_cpt), vbNullString)
                            ' A missing first segment, i.e. a root name different from the
                            ' document's, is created as a child of the document element.
                            If _parentNode Is Nothing Then
                                _itemNode = _theXmlDoc.DocumentElement.AppendChild(_itemNode)
                            Else
                                _itemNode = _parentNode.AppendChild(_itemNode)
                            End If
                        Else
                            ' One sibling is added per call, whatever the position value; callers
                            ' then select by position again.
                            If thePosition > 0 And _cpt = _AllPath.Length - 1 Then
                                _itemNode = _theXmlDoc.CreateNode(XmlNodeType.Element, _AllPath(_cpt), vbNullString)
                                If Not _parentNode Is Nothing And Not _itemNode Is Nothing Then
                                    _itemNode = _parentNode.AppendChild(_itemNode)
                                End If
                            End If
                        End If
                        _parentNode = _itemNode
                    Next
                    ' The save follows the whole walk, so a path of several new segments is
                    ' written once.
                    SaveIt(AutoFileLoading)
                    CreatePath = True
                    '********************************************************************************************
                End If
            Catch ex As Exception
                addError(InfoLabel & "- creating path operation failed: " & thePath & "|" & ex.Message)
            End Try
        End Function

        '********************************************************************************************
        Public Function GetNode(ByVal thePath As String) As XmlNode
            GetNode = Nothing
            Dim _autoLoading As Boolean = AutoFileLoading
            AutoFileLoading = False
            Try
                ' -1 means missing or not loadable; 0 and above means the path is present.
                If isPathExist(thePath, False) < 0 Then Exit Function
                If _theXmlDoc IsNot Nothing Then GetNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
            Catch ex As Exception
                addError(InfoLabel & "- node getting operation failed path: " & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoLoading
            End Try
        End Function
        '**************************************************************************************************
        Public Function GetNode(ByVal thePrefix As String, ByVal thePath As String, ByVal theNodeList As XmlNodeList) As XmlNode
            GetNode = Nothing
            Try
                If Len(thePrefix) <= 0 Or Len(thePath) <= 0 Then Exit Function
                For Each _item As XmlNode In theNodeList
                    '********************************************************************************************
                    If _item.Prefix = thePrefix And _item.LocalName = thePath Then
                        Return _item
                    ElseIf _item.HasChildNodes Then
                        GetNode = GetNode(thePrefix, thePath, _item.ChildNodes)
                        If GetNode IsNot Nothing Then Exit For
                    End If
                    '********************************************************************************************
                Next
            Catch ex As Exception
                addError(InfoLabel & "- getting node with prefix operation failed path: " & thePrefix & ":" & thePath & "|" & ex.Message)
            End Try
        End Function
        '**************************************************************************************************
        Public Function GetValueList(ByVal thePrefix As String, ByVal thePath As String, ByRef theList As Dictionary(Of String, String), Optional ByVal selectedTag As String = "variable", Optional ByVal selectedAttribute As String = "name") As Boolean
            GetValueList = False
            Dim _autoFile As Boolean = AutoFileLoading
            AutoFileLoading = False
            Try
                If Len(thePrefix) > 0 And Len(thePath) > 0 Then
                    ' theList must be created by the caller; it is cleared before the search, so
                    ' it comes back empty when the node is missing.
                    If theList Is Nothing Then
                        logIt("Unable to get value, target list is empty: " & thePath)
                        Exit Function
                    Else
                        theList.Clear()
                    End If
                    '********************************************************************************************
                    If _theXmlDoc IsNot Nothing Then
                        Dim _mainNode As XmlNode = GetNode(thePrefix, thePath, _theXmlDoc.ChildNodes)
                        If _mainNode Is Nothing Then Exit Function
                        Dim _key As String = Nothing, _cpt As Integer
                        For _cpt = 0 To _mainNode.ChildNodes.Count - 1
                            If Len(selectedTag) > 0 Then
                                ' Or makes a child be skipped when either its prefix or its local
                                ' name differs.
                                If _mainNode.ChildNodes.Item(_cpt).Prefix <> thePrefix Or _mainNode.ChildNodes.Item(_cpt).LocalName <> selectedTag Then Continue For
                            End If
                            _key = _mainNode.ChildNodes.Item(_cpt).LocalName
                            If _mainNode.ChildNodes.Item(_cpt).Attributes.Count > 0 Then _key = GetAttribute(_mainNode.ChildNodes.Item(_cpt), selectedAttribute)
                            If Not theList.ContainsKey(_key) Then
                                ' InnerText has already resolved the XML escapes, so HtmlDecode
                                ' undoes a second level: "&amp;amp;" in the file reads as "&".
                                theList.Add(_key, HttpUtility.HtmlDecode(_mainNode.ChildNodes.Item(_cpt).InnerText))
                            End If
                        Next
                        GetValueList = True
                    Else
                        logIt("Unable to get value list, Xml object access is nul: " & thePrefix & ":" & thePath)
                    End If
                    '********************************************************************************************
                End If
            Catch ex As Exception
                addError(InfoLabel & "- getting value list operation failed: " & thePrefix & ":" & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '**************************************************************************************************
        '********************************************************************************************
        Public Function GetValueList(ByVal thePath As String, ByRef theList As Dictionary(Of String, String), Optional ByVal selectedTag As String = Nothing) As Boolean
            GetValueList = False
            Dim _autoFile As Boolean = AutoFileLoading
            AutoFileLoading = False
            Try
                If isPathExist(thePath, False) > 0 Then
                    If theList Is Nothing Then
                        logIt("Unable to get value, target list is empty: " & thePath)
                        Exit Function
                    Else
                        theList.Clear()
                    End If
                    '********************************************************************************************
                    If _theXmlDoc IsNot Nothing Then
                        Dim _mainNode As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                        For _cpt As Integer = 0 To _mainNode.ChildNodes.Count - 1
                            If Len(selectedTag) > 0 Then
                                If _mainNode.ChildNodes.Item(_cpt).Name <> selectedTag Then Continue For
                            End If
                            ' Name includes any namespace prefix, e.g. "x:item", and a text child
                            ' appears as "#text".
                            theList.Add(_mainNode.ChildNodes.Item(_cpt).Name, _mainNode.ChildNodes.Item(_cpt).InnerText)
                        Next
                        GetValueList = True
                    Else
                        logIt("Unable to get value list, Xml object access is nul: " & thePath)
                    End If
                    '********************************************************************************************
                End If
            Catch ex As Exception
                addError(InfoLabel & "- get value list operation failed: " & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '**************************************************************************************************
        Public Function SetValueList(ByVal thePath As String, ByVal theList As Dictionary(Of String, String)) As Boolean
            SetValueList = False
            Dim _autoFile As Boolean = AutoFileLoading
            AutoFileLoading = False
            Try
                If theList Is Nothing Then
                    logIt("Unable to set value, target list is empty: " & thePath)
                    Exit Function
                End If
                For Each _key As String In theList.Keys()
                    ' Keys pass through checkNumericElement inside addElement, so a key "5" is
                    ' stored as element "_5".
                    addElement(thePath, _key, theList(_key))
                Next
                SetValueList = True
            Catch ex As Exception
                addError(InfoLabel & "- setting value from list operation failed: " & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function GetFormatedXMLString() As String
            GetFormatedXMLString = Nothing
            Try
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '********************************************************************************************
                GetFormatedXMLString = _theXmlDoc.OuterXml.Replace("><", ">" & vbCrLf & "<")
                If AutoFileLoading Then _theXmlDoc = Nothing
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- file getting" & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function AddNode(ByVal thePath As String, ByRef theNode As XmlNode) As Boolean
            AddNode = False
            Try
                If Len(thePath) <= 0 Or theNode Is Nothing Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '********************************************************************************************
                Dim _parentPath As String = CheckRootPath(thePath)
                ' >= 0 accepts both an existing path and one just created.
                If isPathExist(_parentPath, True) >= 0 Then
                    '********************************************************************************************
                    Dim _parentNode As XmlNode = _theXmlDoc.SelectSingleNode(_parentPath)
                    If Not _parentNode Is Nothing Then
                        ' If theNode is already in the tree, AppendChild moves it here.
                        _parentNode.AppendChild(theNode)
                        SaveIt(AutoFileLoading)
                        AddNode = True
                    End If
                End If
                '********************************************************************************************
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- node adding operation failed: " & ex.Message & "|" & thePath)
            End Try
        End Function
        '********************************************************************************************
        Public Function CreateNode(ByVal thePath As String, ByVal theName As String) As XmlNode
            CreateNode = Nothing
            Try
                If Len(thePath) <= 0 Or Len(theName) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then Exit Function
                '********************************************************************************************
                Dim _parentPath As String = CheckRootPath(thePath)
                Dim _itemNode As XmlNode = Nothing
                Dim _parentNode As XmlNode = _theXmlDoc.SelectSingleNode(_parentPath)
                If _parentNode IsNot Nothing Then
                    _itemNode = _theXmlDoc.CreateNode(XmlNodeType.Element, theName, vbNullString)
                    ' The returned node is the one now in the tree, so callers can add children to
                    ' it directly.
                    CreateNode = _parentNode.AppendChild(_itemNode)
                    SaveIt(AutoFileLoading)
                End If
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- Node creating operation failed: " & ex.Message & "|" & thePath)
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        'Handling XML Value
        '********************************************************************************************
        Public Function GetElementValue(ByVal theNode As XmlNode) As String
            GetElementValue = Nothing
            Try
                '********************************************************************************************
                If theNode IsNot Nothing Then
                    If theNode.FirstChild IsNot Nothing Then
                        If theNode.FirstChild.Value IsNot Nothing Then
                            GetElementValue = theNode.FirstChild.InnerText
                            Exit Function
                        End If
                    End If
                End If
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- getting xml element value operation failed." & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetElementValue(ByVal theNode As XmlNode, ByVal theSubName As String) As String
            GetElementValue = Nothing
            Try
                '********************************************************************************************
                If theNode Is Nothing Or Len(theSubName) <= 0 Then Exit Function
                If Not theNode.HasChildNodes Then Exit Function
                '********************************************************************************************
                For Each _subNode As XmlNode In theNode.ChildNodes
                    If Len(_subNode.Name) > 0 Then
                        If _subNode.Name.ToUpper = theSubName.ToUpper Then
                            Return _subNode.InnerText
                        End If
                    End If
                Next
                '********************************************************************************************
            Catch ex As Exception
                addError(InfoLabel & "- unable to getting sub value: " & theSubName & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetElementValue(ByVal thePath As String) As String
            GetElementValue = Nothing
            '********************************************************************************************
            Try
                If Len(thePath) > 0 Then
                    '********************************************************************************************
                    If _theXmlDoc Is Nothing Then
                        If Not LoadTheFile(_theXmlFile) Then Exit Function
                    End If
                    '********************************************************************************************
                    GetElementValue = GetElementValue(_theXmlDoc.SelectSingleNode(CheckRootPath(thePath)))
                    If AutoFileLoading Then _theXmlDoc = Nothing
                End If
            Catch ex As Exception
                addError(InfoLabel & "- getting xml value operation failed: " & thePath & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetElementValue(ByVal thePath As String, ByVal thePosition As Integer) As String
            GetElementValue = Nothing
            Try
                If Len(thePath) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '********************************************************************************************
                If _theXmlDoc.SelectNodes(CheckRootPath(thePath)) IsNot Nothing Then
                    If _theXmlDoc.SelectNodes(CheckRootPath(thePath))(thePosition).FirstChild IsNot Nothing Then
                        GetElementValue = _theXmlDoc.SelectNodes(CheckRootPath(thePath))(thePosition).FirstChild.InnerText
                    End If
                End If
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- get position value" & ex.Message & "|" & thePosition)
            End Try
        End Function
        '********************************************************************************************
        Public Function SetElementValue(ByVal thePath As String, ByVal theValue As String, Optional ByVal addIt As Boolean = True) As Boolean
            SetElementValue = False
            Try
                Dim _selectedPath As String = Nothing, _itemNode As XmlNode = Nothing
                '*************************************************************************************************************
                If Len(thePath) <= 0 Then Exit Function
                ' The load runs only when the document is Nothing; a failed load leaves through
                ' Exit Function and the Finally still applies.
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                '*************************************************************************************************************
                _selectedPath = CheckRootPath(thePath)
                If _theXmlDoc.SelectSingleNode(_selectedPath) Is Nothing Then
                    If Not addIt Then Exit Function
                    ' CreatePath needs the document, which is loaded at this point.
                    If Not CreatePath(_selectedPath) Then
                        logIt("Unable to create Xml element: " & thePath & ":" & theValue)
                        Exit Function
                    End If
                End If
                Dim _parentNode As XmlNode = _theXmlDoc.SelectSingleNode(_selectedPath).ParentNode
                If _parentNode IsNot Nothing Then
                    Dim _xmlNode As XmlNode = _theXmlDoc.SelectSingleNode(_selectedPath)
                    If _xmlNode IsNot Nothing Then
                        If _xmlNode.HasChildNodes Then
                            Dim _newNode As XmlNode = _xmlNode.Clone
                            _newNode.InnerText = theValue
                            For Each _itemNode In _xmlNode.ChildNodes
                                ' Only nodes of exact type XmlText are left out; CDATA, comment
                                ' and whitespace nodes are copied onto the clone.
                                If _itemNode.GetType.ToString <> "System.Xml.XmlText" Then
                                    _newNode.AppendChild(_itemNode.Clone)
                                End If
                                _parentNode.ReplaceChild(_newNode, _xmlNode)
                                _xmlNode = _newNode
                            Next
                        Else
                            _xmlNode.InnerText = theValue
                        End If
                        SaveIt(AutoFileLoading)
                        SetElementValue = True
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- set value: " & ex.Message & "|" & thePath)
            Finally
                ' Being in the Finally, the drop happens on each exit when auto loading, including
                ' early exits and errors.
                If AutoFileLoading Then _theXmlDoc = Nothing
            End Try
        End Function
        '********************************************************************************************
        Public Function SetElementValue(ByVal thePath As String, ByVal theValue As String, ByVal thePosition As Integer) As Boolean
            SetElementValue = False
            Try
                Dim _selectedPath As String = CheckRootPath(thePath)
                '*************************************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '*************************************************************************************************************
                If _theXmlDoc.SelectSingleNode(_selectedPath) Is Nothing Then
                    If Not CreatePath(_selectedPath) Then
                        logIt("Unable to create Xml element: " & thePath & ":" & thePosition)
                        Exit Function
                    End If
                End If
                Dim _itemNode As XmlNode = _theXmlDoc.SelectNodes(_selectedPath)(thePosition)
                ' The fallback makes an out-of-range position write the first match instead of
                ' failing.
                If _itemNode Is Nothing Then _itemNode = _theXmlDoc.SelectNodes(_selectedPath)(0)
                If _itemNode IsNot Nothing Then
                    If _itemNode.HasChildNodes Then
                        Dim _itemChild As XmlNode
                        Dim _newNode As XmlElement = DirectCast(_itemNode.Clone, XmlElement)
                        Dim _parentNode As XmlNode = _itemNode.ParentNode
                        _newNode.InnerText = theValue
                        For Each _itemChild In _itemNode.ChildNodes
                            If _itemChild.GetType.ToString <> "System.Xml.XmlText" Then
                                _newNode.AppendChild(_itemChild.Clone)
                            End If
                            _parentNode.ReplaceChild(_newNode, _itemNode)
                            _itemNode = _newNode
                        Next
                    Else
                        _itemNode.InnerText = theValue
                    End If
                    SaveIt(AutoFileLoading)
                    If AutoFileLoading Then _theXmlDoc = Nothing
                    SetElementValue = True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- set position value: " & ex.Message & "|" & thePath & ":" & theValue & ":" & thePosition)
            End Try
        End Function
        '********************************************************************************************
        '********************************************************************************************
        Public Function addElement(ByVal theRoot As XmlNode, ByVal theName As String, ByVal theValue As String, ByRef theResult As XmlNode, Optional ByVal theIdAttributes As String = Nothing, Optional ByVal theXmlNameIdAttributes As String = XMLid) As Boolean
            addElement = False
            ' theResult is cleared first so an early exit hands back no stale node.
            theResult = Nothing
            Try
                If theRoot Is Nothing Or Len(theName) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '********************************************************************************************
                'reconstructing the Xml data
                '********************************************************************************************
                Dim _newChild As XmlElement = _theXmlDoc.CreateElement(checkNumericElement(theName))
                If _newChild IsNot Nothing Then
                    _newChild.InnerText = theValue
                    ' With theIdAttributes "7" and the default name, the element gets id="7"; an
                    ' empty value or name adds no attribute.
                    If Len(theIdAttributes) > 0 And Len(theXmlNameIdAttributes) > 0 Then
                        logIt("Adding element attribute Id: " & theXmlNameIdAttributes)
                        _newChild.Attributes.Append(CreateAttribute(theXmlNameIdAttributes, theIdAttributes))
                    End If
                    '********************************************************************************************
                    theResult = theRoot.AppendChild(_newChild)
                    SaveIt(AutoFileLoading)
                    addElement = True
                End If
                '********************************************************************************************
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- adding Node element operation failed: |" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function addElement(ByVal theRoot As XmlNode, ByVal theName As String, ByVal theValue As String, Optional ByVal theIdAttributes As String = Nothing, Optional ByVal theXmlNameIdAttributes As String = XMLid) As Boolean
            addElement = False
            Try
                Dim _theNode As XmlNode = Nothing
                logIt("Adding element: " & theName)
                addElement = addElement(theRoot, theName, theValue, _theNode, theIdAttributes, theXmlNameIdAttributes)
            Catch ex As Exception
                addError(InfoLabel & "- element adding operation failed: |" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function addElement(ByVal thePath As String, ByVal theName As String, ByVal theValue As String, Optional ByVal overWrite As Boolean = True) As Boolean
            addElement = False
            Dim _step As Integer = 0
            Try
                If Len(theName) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    _step = 1
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                    ' A failed lazy load may leave the document Nothing without LoadTheFile
                    ' reporting False, hence the second test.
                    If _theXmlDoc Is Nothing Then Exit Function
                End If
                _step = 2
                Dim _AllPath As String = CheckRootPath(thePath)
                Dim _existItem As XmlNode = _theXmlDoc.SelectSingleNode(_AllPath)
                _step = 3
                If _existItem Is Nothing Then
                    _step = 4
                    If Not CreatePath(_AllPath) Then
                        logIt("Unable to create Xml element: " & _AllPath)
                        Exit Function
                    End If
                    _step = 5
                    _existItem = _theXmlDoc.SelectSingleNode(_AllPath)
                End If
                _step = 6
                If _existItem IsNot Nothing And Len(Trim(theName)) > 0 Then

                    _step = 7
                    If overWrite Then
                        _step = 8
                        ' The existence test and DeleteElement both use the name after
                        ' checkNumericElement, matching what CreateElement below writes.
                        If _theXmlDoc.SelectSingleNode(CheckPath(_AllPath, False, "/") & checkNumericElement(theName)) IsNot Nothing Then
                            _step = 81
                            Dim _autoFile As Boolean = AutoFileLoading
                            ' Auto loading is off around the delete so DeleteElement does not drop
                            ' the document that _existItem belongs to.
                            AutoFileLoading = False
                            DeleteElement(_AllPath, checkNumericElement(theName))
                            AutoFileLoading = _autoFile
                        End If
                    End If

                    '********************************************************************************************
                    'adding new element
                    '********************************************************************************************
                    _step = 9
                    Dim _newChild As XmlElement = _theXmlDoc.CreateElement(checkNumericElement(theName))
                    If _newChild IsNot Nothing Then
                        _step = 10
                        _newChild.InnerText = theValue
                        _existItem.AppendChild(_newChild)
                        _step = 11
                        ' The save runs after the append, so the delete and the new element reach
                        ' the file together.
                        SaveIt(AutoFileLoading)
                        _step = 12
                        addElement = True
                    End If
                    _step = 13
                End If
                _step = 14
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- adding element operation failed: " & _step & " - " & ex.Message & "|" & thePath & "] [" & theName & "] [" & theValue)
            End Try
        End Function
        '********************************************************************************************
        Public Function addElement(ByVal thePath As String, ByVal theName As String, ByVal theValue As String, ByVal thePosition As Integer) As Boolean
            addElement = False
            Try
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '*************************************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '********************************************************************************************
                Dim _selectedPath As String = CheckRootPath(thePath)
                Dim _ItemsNode As XmlNode = _theXmlDoc.SelectSingleNode(_selectedPath)
                If _ItemsNode Is Nothing Then
                    addElement = addElement(thePath, theName, theValue, True)
                    Exit Function
                End If
                ' Zero-based: position 0 is the first matching node.
                _ItemsNode = _theXmlDoc.SelectNodes(_selectedPath)(thePosition)
                If _ItemsNode Is Nothing Then
                    If Not CreatePath(_selectedPath, thePosition) Then
                        logIt("Unable to create Xml element: " & _selectedPath & ":" & theName & ":" & thePosition)
                        Exit Function
                    End If
                    _ItemsNode = _theXmlDoc.SelectNodes(_selectedPath)(thePosition)
                End If
                If _ItemsNode IsNot Nothing Then
                    Dim _newChild As XmlElement = _theXmlDoc.CreateElement(checkNumericElement(theName))
                    If _newChild IsNot Nothing Then
                        _newChild.InnerText = theValue
                        _ItemsNode.AppendChild(_newChild)
                        SaveIt(AutoFileLoading)
                        addElement = True
                    End If
                End If
                '********************************************************************************************
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- element adding: " & ex.Message & "|" & thePath & ":" & theName & ":" & theValue & ":" & thePosition)
            End Try
        End Function
        '********************************************************************************************
        Public Function FindElement(ByVal thePath As String, ByVal theName As String, ByVal theAttribute As String, ByVal theValue As String) As XmlNode
            FindElement = Nothing
            Dim _existItem As XmlNode
            Try
                '*************************************************************************************************************
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '*************************************************************************************************************
                If Len(theAttribute) <= 0 Or Len(theValue) <= 0 Then
                    logIt("Unable to find Xml element with null data: " & thePath & ":" & theAttribute & ":" & theValue)
                    Exit Function
                End If
                '*************************************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '*************************************************************************************************************
                Dim _AllPath As String = CheckRootPath(thePath & "/" & theName)
                _existItem = _theXmlDoc.SelectSingleNode(_AllPath)
                If _existItem IsNot Nothing Then
                    Dim _attrib As XmlAttribute = Nothing
                    '*************************************************************************************************************
                    'Find attribute matching the value
                    '*************************************************************************************************************
                    _existItem = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    For Each _chilNode As XmlNode In _existItem.ChildNodes
                        ' Lowercasing the name means attributes stored with capitals are not
                        ' found.
                        _attrib = _chilNode.Attributes.GetNamedItem(LCase(theAttribute))
                        If _attrib IsNot Nothing Then
                            If theValue = _attrib.InnerText Then
                                Return _chilNode
                            End If
                        End If
                    Next
                Else
                    logIt("Unable to find Xml element, it does not exist: " & _AllPath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- element finding operation failed: " & ex.Message & "|" & theName & ":" & theAttribute & ":" & theValue)
            End Try
        End Function
        '********************************************************************************************
        Public Function DeleteElement(ByVal thePath As String, ByVal theName As String) As Boolean
            DeleteElement = False
            Try
                '*************************************************************************************************************
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '********************************************************************************************
                Dim _path As String = Nothing
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '*************************************************************************************************************
                _path = CheckRootPath(thePath)
                Dim _itemNode As XmlNode = _theXmlDoc.SelectSingleNode(_path)
                If _itemNode IsNot Nothing Then
                    ' The child is located through CheckRootPath, so theName gets the same
                    ' checkNumericElement treatment as when it was written.
                    Dim _chilNode As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(_path & "/" & theName))
                    If _chilNode IsNot Nothing Then
                        _itemNode.RemoveChild(_chilNode)
                        SaveIt(AutoFileLoading)
                        _chilNode = Nothing
                        DeleteElement = True
                    End If
                End If
                If AutoFileLoading Then _theXmlDoc = Nothing
                _itemNode = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- element deleting: " & ex.Message & "|" & thePath & ":" & theName)
            End Try
        End Function
        '********************************************************************************************
        Public Function DeleteElement(ByVal thePath As String, ByVal theName As String, ByVal thePosition As Integer) As Boolean
            DeleteElement = False
            Try
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '********************************************************************************************
                Dim _path As String = Nothing
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                _path = CheckRootPath(thePath)
                Dim _itemNode As XmlNode = _theXmlDoc.SelectSingleNode(_path)
                If _itemNode IsNot Nothing Then
                    ' A position past the last match yields Nothing, and nothing is removed.
                    Dim _chilNode As XmlNode = _theXmlDoc.SelectNodes(CheckRootPath(_path & "/" & theName))(thePosition)
                    If _chilNode IsNot Nothing Then
                        _itemNode.RemoveChild(_chilNode)
                        SaveIt(AutoFileLoading)
                    End If
                End If
                If AutoFileLoading Then _theXmlDoc = Nothing
                DeleteElement = True
            Catch ex As Exception
                addError(InfoLabel & "- element deleting: " & ex.Message & "|" & theName & ":" & thePosition)
            End Try
        End Function
        '********************************************************************************************
        Public Function DeleteElement(ByVal thePath As String, ByVal theName As String, ByVal theAttribute As String, ByVal theValue As String) As Boolean
            DeleteElement = False
            Try
                '*************************************************************************************************************
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                If Len(theAttribute) <= 0 Or Len(theValue) <= 0 Then
                    logIt("Unable to delete Xml element with null data: " & thePath & ":" & theAttribute & ":" & theValue)
                    Exit Function
                End If
                '*************************************************************************************************************
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                '*************************************************************************************************************
                Dim _AllPath As String = CheckRootPath(thePath & "/" & theName)
                Dim _existItem As XmlNode = _theXmlDoc.SelectSingleNode(_AllPath)
                If _existItem IsNot Nothing Then
                    Dim _attrib As XmlAttribute = Nothing
                    _existItem = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    For Each _chilNode As XmlNode In _existItem.ChildNodes
                        _attrib = _chilNode.Attributes.GetNamedItem(LCase(theAttribute))
                        If _attrib IsNot Nothing Then
                            If theValue = _attrib.InnerText Then
                                _existItem.RemoveChild(_chilNode)
                                SaveIt(AutoFileLoading)
                                ' Returning right after RemoveChild ends the enumeration before
                                ' the changed child list is read again.
                                Return True
                            End If
                        End If
                    Next
                Else
                    logIt("Unable to delete Xml element, it does not exist: " & _AllPath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- element deleting operation failed: " & ex.Message & "|" & theName & ":" & theAttribute & ":" & theValue)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetIndexOfElement(ByVal thePath As String, ByVal theValue As String) As Integer
            GetIndexOfElement = -1
            Try
                '*************************************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '*************************************************************************************************************
                Dim _xmlItemList As XmlNodeList = _theXmlDoc.SelectNodes(CheckRootPath(thePath))
                Dim _founded As Boolean = False
                For Each _founItem As XmlElement In _xmlItemList
                    GetIndexOfElement = GetIndexOfElement + 1
                    If _founItem.InnerText = theValue Then
                        _founded = True
                        Exit For
                    End If
                Next
                ' Without a match the counter would hold the last index, so it is reset to -1.
                If Not _founded Then GetIndexOfElement = -1
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- position getting: " & ex.Message & "|" & theValue)
            End Try
        End Function
        '********************************************************************************************
        Public Function CountElements(ByVal thePath As String) As Integer
            CountElements = -1
            Try
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '********************************************************************************************
                Dim _itemNode As XmlNodeList = _theXmlDoc.SelectNodes(CheckRootPath(thePath))
                If _itemNode IsNot Nothing Then
                    CountElements = _itemNode.Count
                End If
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- count elements: " & ex.Message & "|" & thePath)
            End Try
        End Function
        '********************************************************************************************
        Public Function checkNumericElement(ByVal theElement As String, Optional ByVal replaceExChar As Boolean = True) As String
            checkNumericElement = Trim(theElement)
            Try
                If IsNumeric(Left(checkNumericElement, 1)) Then checkNumericElement = "_" & checkNumericElement
                If replaceExChar Then checkNumericElement = ReplaceExtraChar(checkNumericElement, "_")
            Catch ex As Exception
                addError(InfoLabel & "- unable to check the numeric: " & ex.Message & "|" & theElement)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttributeList(ByVal thePath As String, ByRef theList As Collection, Optional ByVal theAttribute As String = XMLid) As Boolean
            GetAttributeList = False
            Dim _autoFile As Boolean = AutoFileLoading
            Try
                If Len(Trim(thePath)) <= 0 Or theList Is Nothing Then Exit Function
                ' Auto loading is switched off only after the argument checks, but the Finally
                ' restores the saved value on each exit.
                AutoFileLoading = False
                If isPathExist(thePath, False) > 0 Then
                    theList.Clear()
                    Dim _DocItem As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    Dim _AttribNode As XmlAttribute = Nothing
                    For _cpt As Integer = 0 To _DocItem.ChildNodes.Count - 1
                        _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(LCase(theAttribute))
                        If _AttribNode Is Nothing Then
                            _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(theAttribute)
                        End If
                        If _AttribNode IsNot Nothing Then
                            theList.Add(_AttribNode.InnerText)
                        End If
                    Next
                    GetAttributeList = True
                Else
                    logIt("Unable to get attributes list, Xml path does not exist: " & thePath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- get attributes list: " & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttributeList(ByVal thePath As String, ByRef theList As Dictionary(Of String, String), Optional ByVal theAttribute As String = XMLvalue) As Boolean
            GetAttributeList = False
            Dim _autoFile As Boolean = AutoFileLoading
            Try
                AutoFileLoading = False
                If isPathExist(thePath, False) > 0 Then
                    If theList Is Nothing Then Exit Function
                    theList.Clear()
                    Dim _DocItem As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    Dim _AttribNode As XmlAttribute = Nothing
                    For _cpt As Integer = 0 To _DocItem.ChildNodes.Count - 1
                        _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(LCase(theAttribute))
                        If _AttribNode Is Nothing Then
                            _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(theAttribute)
                        End If
                        If _AttribNode IsNot Nothing Then
                            theList.Add(_DocItem.ChildNodes.Item(_cpt).Name, _AttribNode.InnerText)
                        Else
                            theList.Add(_DocItem.ChildNodes.Item(_cpt).Name, "")
                        End If
                    Next
                    GetAttributeList = True
                Else
                    logIt("Unable to get attribute list, Xml path does not exist: " & thePath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- get attribute list: " & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttributesList(ByVal thePath As String, ByRef theList As Dictionary(Of String, String), Optional ByVal theFirstAttribute As String = "hour", Optional ByVal theSecondAttribute As String = _dateAttr, Optional ByVal theSeparator As String = "|", Optional ByVal theMainAttribute As String = Nothing) As Boolean
            GetAttributesList = False
            Dim _autoFile As Boolean = AutoFileLoading
            Try
                AutoFileLoading = False
                If isPathExist(thePath, False) > 0 Then
                    theList.Clear()
                    Dim _DocItem As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    Dim _AttribNode As XmlAttribute = Nothing
                    Dim _Value As String = Nothing
                    For _cpt As Integer = 0 To _DocItem.ChildNodes.Count - 1
                        _Value = Nothing
                        If Len(theMainAttribute) > 0 Then

                            '********************************************************************************************
                            'Add the key
                            '********************************************************************************************
                            _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(theMainAttribute)
                            If _AttribNode IsNot Nothing Then
                                _Value = _AttribNode.InnerText
                            Else
                                logIt("Unable to get the main attribute, it does not exist: " & thePath & "=" & theMainAttribute)
                            End If
                            '********************************************************************************************
                            _Value = _Value & theSeparator
                        End If
                        If Len(theFirstAttribute) > 0 Then
                            '********************************************************************************************
                            'Add the hour if exists
                            '********************************************************************************************
                            _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(LCase(theFirstAttribute))
                            If _AttribNode IsNot Nothing Then
                                _Value = _Value & _AttribNode.InnerText
                            Else
                                logIt("Unable to get first attribute, it does not exist: " & thePath & "=" & theFirstAttribute)
                            End If
                            '********************************************************************************************
                        End If
                        ' The separator after the first slot is added even when theFirstAttribute
                        ' is empty, so the slot count stays fixed.
                        _Value = _Value & theSeparator
                        If Len(theSecondAttribute) > 0 Then
                            '********************************************************************************************
                            'Add the date if exists
                            '********************************************************************************************
                            _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(LCase(theSecondAttribute))
                            If _AttribNode IsNot Nothing Then
                                _Value = _Value & _AttribNode.InnerText
                            Else
                                logIt("Unable to get second attribute, it does not exist: " & thePath & "=" & theSecondAttribute)
                            End If
                            '********************************************************************************************
                        End If
                        _Value = _Value & theSeparator & _DocItem.ChildNodes.Item(_cpt).InnerText
                        theList.Add(_DocItem.ChildNodes.Item(_cpt).Name, _Value)
                    Next
                    GetAttributesList = True
                Else
                    logIt("Unable to get attributes list, Xml path does not exist: " & thePath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- get attributes list: " & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttributeList(ByVal thePath As String, ByRef theList As Dictionary(Of Integer, String), Optional ByVal theElement As String = XMLid, Optional ByVal theAttribute As String = XMLvalue) As Boolean
            GetAttributeList = False
            Dim _autoFile As Boolean = AutoFileLoading
            Try
                AutoFileLoading = False
                If isPathExist(thePath, False) > 0 Then
                    theList.Clear()
                    Dim _DocItem As XmlNode = _theXmlDoc.SelectSingleNode(CheckRootPath(thePath))
                    Dim _AttribNode As XmlAttribute = Nothing
                    For _cpt As Integer = 0 To _DocItem.ChildNodes.Count - 1
                        If LCase(_DocItem.ChildNodes.Item(_cpt).Name) = LCase(theElement) Then
                            _AttribNode = _DocItem.ChildNodes.Item(_cpt).Attributes.GetNamedItem(LCase(theAttribute))
                            If _AttribNode IsNot Nothing Then
                                If Not theList.ContainsKey(_AttribNode.InnerText) Then
                                    theList.Add(_AttribNode.InnerText, _DocItem.ChildNodes.Item(_cpt).InnerText)
                                End If
                            End If
                        End If
                    Next
                    GetAttributeList = True
                Else
                    logIt("Unable to get attribute id list, Xml path does not exist: " & thePath)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- get attribute id list: " & thePath & "|" & ex.Message)
            Finally
                AutoFileLoading = _autoFile
            End Try
        End Function
        '********************************************************************************************
        Public Function addAttribute(ByVal thePath As String, ByVal theName As String, ByVal theValue As String) As Boolean
            addAttribute = False
            Try
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '********************************************************************************************
                'Adding the Attribute
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                Dim _AllPath As String = CheckRootPath(thePath)
                Dim _ItemNode As XmlNode = _theXmlDoc.SelectSingleNode(_AllPath)
                ' A path that cannot be created leaves _ItemNode Nothing, and the method returns
                ' False.
                If _ItemNode Is Nothing Then If CreatePath(_AllPath) Then _ItemNode = _theXmlDoc.SelectSingleNode(_AllPath)
                If _ItemNode IsNot Nothing Then
                    Dim _newChild As XmlAttribute = _theXmlDoc.CreateAttribute(checkNumericElement(theName))
                    If _newChild IsNot Nothing Then
                        _newChild.Value = theValue
                        _ItemNode.Attributes.Append(_newChild)
                        SaveIt(AutoFileLoading)
                        addAttribute = True
                    End If
                End If
                '********************************************************************************************
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- attribute adding: " & ex.Message & "|" & thePath & ":" & theName & ":" & theValue)
            End Try
        End Function
        '********************************************************************************************
        Public Function addAttribute(ByVal thePath As String, ByVal theName As String, ByVal theValue As String, ByVal thePosition As Integer) As Boolean
            addAttribute = False
            Try
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '********************************************************************************************
                'Adding the Attribute
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                Dim _AllPath As String = CheckRootPath(thePath)
                Dim _ItemNode As XmlNode = _theXmlDoc.SelectSingleNode(_AllPath)
                If _ItemNode Is Nothing Then If CreatePath(_AllPath) Then _ItemNode = _theXmlDoc.SelectSingleNode(_AllPath)
                If _ItemNode IsNot Nothing Then
                    Dim _newItem As XmlNodeList = _theXmlDoc.SelectNodes(_AllPath)
                    Dim _newChild As XmlAttribute = _theXmlDoc.CreateAttribute(checkNumericElement(theName))
                    If _newChild IsNot Nothing Then
                        _newChild.Value = theValue
                        If _newItem(thePosition) IsNot Nothing Then
                            _newItem(thePosition).Attributes.Append(_newChild)
                        Else
                            _newItem(0).Attributes.Append(_newChild)
                        End If
                        SaveIt(AutoFileLoading)
                        addAttribute = True
                    End If
                End If
                '********************************************************************************************
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- attribute adding position: " & ex.Message & "|" & thePath & ":" & theName & ":" & theValue & ":" & thePosition)
            End Try
        End Function
        '********************************************************************************************
        Public Function SetAttribute(ByRef theNode As XmlNode, ByVal theAttribute As XmlAttribute) As Boolean
            SetAttribute = False
            Try
                If theNode Is Nothing Or theAttribute Is Nothing Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '********************************************************************************************
                theNode.Attributes.Append(theAttribute)
                SaveIt(AutoFileLoading)
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- attribute adding opertaion failed|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function SetAttribute(ByVal thePath As String, ByVal theName As String, ByVal theValue As String) As Boolean
            SetAttribute = False
            Try
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '********************************************************************************************
                'Adding the Attribute
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                Dim _orgPath As String = CheckRootPath(thePath)
                If _theXmlDoc.SelectSingleNode(_orgPath) Is Nothing Then
                    If Not CreatePath(_orgPath) Then
                        logIt("Unable to create Xml element from Attribute: " & thePath & ":" & theValue)
                        Exit Function
                    End If
                End If
                Dim _itemNode As XmlNode = _theXmlDoc.SelectSingleNode(_orgPath)
                If _itemNode IsNot Nothing Then
                    Dim _newAttrib As XmlAttribute = _theXmlDoc.CreateAttribute(checkNumericElement(theName))
                    If _newAttrib IsNot Nothing Then
                        _newAttrib.InnerText = theValue
                        _itemNode.Attributes.Append(_newAttrib)
                        SaveIt(AutoFileLoading)
                        SetAttribute = True
                    End If
                    _itemNode = Nothing
                End If
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- setting attribute value operation failed: " & ex.Message & "|" & thePath & ":" & theName & ":" & theValue)
            End Try
        End Function
        '********************************************************************************************
        Public Function SetAttribute(ByVal thePath As String, ByVal theName As String, ByVal theValue As String, ByVal thePosition As Integer) As Boolean
            SetAttribute = False
            Try
                If Len(Trim(thePath)) <= 0 Or Len(Trim(theName)) <= 0 Then Exit Function
                '********************************************************************************************
                'Adding the Attribute
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                Dim _AllPath As String = CheckRootPath(thePath)
                If _theXmlDoc.SelectSingleNode(_AllPath) Is Nothing Then
                    Return SetAttribute(thePath, theName, theValue)
                End If
                Dim _itemNode As XmlNode = _theXmlDoc.SelectNodes(_AllPath)(thePosition)
                If _itemNode Is Nothing Then
                    If Not CreatePath(_AllPath, thePosition) Then
                        logIt("Unable to create Xml element from Attribute and Position: " & thePath & ":" & thePosition & ":" & theValue)
                        Exit Function
                    End If
                    _itemNode = _theXmlDoc.SelectNodes(_AllPath)(thePosition)
                End If
                If _itemNode IsNot Nothing Then
                    Dim _newAttrib As XmlAttribute = _theXmlDoc.CreateAttribute(checkNumericElement(theName))
                    If _newAttrib IsNot Nothing Then
                        _newAttrib.InnerText = theValue
                        _itemNode.Attributes.Append(_newAttrib)
                        SaveIt(AutoFileLoading)
                        SetAttribute = True
                    End If
                    _itemNode = Nothing
                End If
                If AutoFileLoading Then _theXmlDoc = Nothing
            Catch ex As Exception
                addError(InfoLabel & "- attribute setting: " & ex.Message & "|" & thePath & ":" & theName & ":" & theValue & ":" & thePosition)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttribute(ByVal theNode As XmlNode, Optional ByVal theAttribute As String = XMLvalue) As String
            GetAttribute = Nothing
            Try
                If theNode Is Nothing Then Exit Function
                Dim _getAttrib As XmlAttribute = theNode.Attributes.GetNamedItem(LCase(theAttribute))
                If _getAttrib IsNot Nothing Then GetAttribute = _getAttrib.InnerText
            Catch ex As Exception
                addError(InfoLabel & "- attribute reading operation failed from Node: " & theAttribute & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttribute(ByVal thePath As String, Optional ByVal theAttribute As String = XMLvalue) As String
            GetAttribute = Nothing
            Try
                If Len(Trim(thePath)) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                '*************************************************************************************************************
                GetAttribute = GetAttribute(_theXmlDoc.SelectSingleNode(CheckRootPath(thePath)), theAttribute)
            Catch ex As Exception
                addError(InfoLabel & "- reading attribute operation failed: " & ex.Message & "|" & thePath & "=" & theAttribute)
            Finally
                If AutoFileLoading Then _theXmlDoc = Nothing
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttributeInt(ByVal thePath As String, Optional ByVal theAttribute As String = XMLvalue) As Integer
            GetAttributeInt = Nothing
            Try
                If Len(Trim(thePath)) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then If Not LoadTheFile(_theXmlFile) Then Exit Function
                Dim _value As String = GetAttribute(_theXmlDoc.SelectSingleNode(CheckRootPath(thePath)), theAttribute)
                If IsNumeric(_value) Then GetAttributeInt = _value
            Catch ex As Exception
                addError(InfoLabel & "- reading integer attribute operation failed: " & ex.Message & "|" & thePath & "=" & theAttribute)
            Finally
                If AutoFileLoading Then _theXmlDoc = Nothing
            End Try
        End Function
        '********************************************************************************************
        Public Function GetAttribute(ByVal thePath As String, ByVal thePosition As Integer, Optional ByVal theAttribute As String = XMLvalue) As String
            GetAttribute = Nothing
            Try
                If _theXmlDoc Is Nothing Then
                    If Not LoadTheFile(_theXmlFile) Then Exit Function
                End If
                GetAttribute = GetAttribute(_theXmlDoc.SelectNodes(CheckRootPath(thePath))(thePosition), theAttribute)
            Catch ex As Exception
                addError(InfoLabel & "- attribute reading operation failed: " & ex.Message & "|" & thePath & "=" & theAttribute & ":" & thePosition)
            Finally
                If AutoFileLoading Then _theXmlDoc = Nothing
            End Try
        End Function
        '********************************************************************************************
        Public Function CreateAttribute(ByVal theName As String, ByVal theValue As String) As XmlAttribute
            CreateAttribute = Nothing
            Try
                If Len(theName) <= 0 Then Exit Function
                '********************************************************************************************
                If _theXmlDoc Is Nothing Then Exit Function
                Dim _theAttribute As XmlAttribute = _theXmlDoc.CreateAttribute(checkNumericElement(theName))
                If _theAttribute IsNot Nothing Then
                    _theAttribute.InnerText = theValue
                    CreateAttribute = _theAttribute
                End If
            Catch ex As Exception
                addError(InfoLabel & "- Attribute creating operation failed: " & theName & ":" & theValue & "|" & ex.Message)
            End Try
        End Function
        '********************************************************************************************
    End Class
    '********************************************************************************************
End Module
