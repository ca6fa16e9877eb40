' Describes external links (files, folders, programs, web addresses, mail, images) and moves them
' between an edit dialog, grid rows and XML. ClassExternalLink holds one link whose setters each
' restamp its date. It can copy itself, flatten to and rebuild from a seven-column string row, and
' be edited in ExternalLinkDialog. ClassExternalLinkList keys links by Id and fills that
' dictionary from another dictionary, a DataGridView or an XML node, and writes it back as an
' ExternalLinks element of Link elements carrying key, date and type attributes; GetExternalType
' turns the stored type text back into the enum, and CheckXmlExternalLinks rewrites path
' separators in already saved file, folder and program links.
Imports System.Windows.Forms
Imports System.Xml
Imports XmlDataMgnt
Imports ToolsManagement
Imports LogEventManagement
Imports ErrorManagement

Public Module ExternalLinkMgnt
    ''' <summary>
    ''' Element names shared by writing and reading; PushToXml and SetFromXmlNode must agree on
    ''' them, while the link value itself goes under the literal element name Data.
    ''' </summary>
    Public Const XmlExternalLink As String = "ExternalLink"
    Public Const XmlExternalLinks As String = "ExternalLinks"
    Public Const XmlLinkType As String = "LinkType"
    Public Const XmlLinkCategory As String = "LinkCategory"
    Public Const XmlLink As String = "Link"
    Public Const XmlLinkParameters As String = "LinkParameters"
    Public Const XmlLinkNotes As String = "LinkNotes"
    Public Const XmlLinkLabel As String = "LinkLabel"


#Region "External Btn management"
    ''' <summary>
    ''' The member names are what PushToXml writes into the type attribute and GetRow into column 2,
    ''' so renaming a member changes saved data and what GetExternalType can match.
    ''' </summary>
    Public Enum ExternalType
        notDefined
        File
        Folder
        Exe
        Url
        Mail
        Image
        ImageWeb
    End Enum
    ''' <summary>
    ''' Parses type text by matching either the exact enum name as produced by ToString (for example
    ''' Url) or its upper-case form (URL); any other text yields notDefined, as does an exception
    ''' once it has been logged.
    ''' </summary>
    Public Function GetExternalType(theType As String) As ExternalType
        GetExternalType = ExternalType.notDefined
        Try
            Select Case theType
                Case ExternalType.notDefined.ToString, "NOTDEFINED"
                    Return ExternalType.notDefined
                Case ExternalType.File.ToString, "FILE"
                    Return ExternalType.File
                Case ExternalType.Folder.ToString, "FOLDER"
                    Return ExternalType.Folder
                Case ExternalType.Exe.ToString, "EXE"
                    Return ExternalType.Exe
                Case ExternalType.Url.ToString, "URL"
                    Return ExternalType.Url
                Case ExternalType.Mail.ToString, "MAIL"
                    Return ExternalType.Mail
                Case ExternalType.Image.ToString, "IMAGE"
                    Return ExternalType.Image
                Case ExternalType.ImageWeb.ToString, "IMAGEWEB"
                    Return ExternalType.ImageWeb
            End Select

        Catch ex As Exception
            addError("GetExternalType- Type getting operation failed: " & theType & "|" & ex.Message, False, False)
        End Try
    End Function


    ''' <summary>
    ''' Walks the children of the node found at theRoot followed directly by ExternalLinks, so
    ''' theRoot must already end with whatever separator the path needs. Returns True when the pass
    ''' completes, including when that node is absent, and False on a missing argument or an
    ''' exception.
    ''' </summary>
    Public Function CheckXmlExternalLinks(ByRef theXml As XmlMgnt, theRoot As String) As Boolean
        CheckXmlExternalLinks = False
        Try
            If theXml Is Nothing Or Len(theRoot) <= 0 Then Exit Function
            Dim mainNode As XmlNode = theXml.GetNode(theRoot & XmlExternalLinks)
            If mainNode IsNot Nothing Then
                Dim sNode As XmlNode
                For Each sNode In mainNode.ChildNodes
                    ' Children without a type attribute are skipped; only file, folder and program
                    ' links have their Data text touched.
                    If sNode.Attributes.GetNamedItem("type") Is Nothing Then Continue For
                    Select Case GetExternalType(sNode.Attributes.GetNamedItem("type").InnerText)
                        Case ExternalType.File, ExternalType.Folder, ExternalType.Exe
                            If sNode.SelectSingleNode("Data") IsNot Nothing Then
                                ' The Data element is cloned, edited and swapped in, rather than
                                ' edited in place.
                                Dim ssNode As XmlNode = sNode.SelectSingleNode("Data").CloneNode(True)
                                ' Drive separators are rewritten before plain backslashes; in the
                                ' other order no ':\' would remain to match. Example:
                                ' C:\Docs\a.txt becomes C|/Docs\a.txt and then C|/Docs/a.txt. Text
                                ' already converted holds no backslash, so a second pass leaves it
                                ' unchanged.
                                ssNode.InnerText = Replace(Replace(ssNode.InnerText, ":\", "|/"), "\", "/")
                                ' ReplaceChild returns the removed node, so a non-null result
                                ' means the swap happened; the document is then saved once per
                                ' link that has a Data element, not once at the end.
                                If sNode.ReplaceChild(ssNode, sNode.SelectSingleNode("Data")) IsNot Nothing Then
                                    theXml.SaveIt(True, Nothing, False)
                                End If
                            End If
                    End Select
                Next

            End If
            mainNode = Nothing
            Return True

        Catch ex As Exception
            addError("CheckXmlExternalLinks- checking Xml external links operation failed: |" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Module-level, so every ClassExternalLink instance reads and resets the same value in
    ''' InitObject and setDefaultLabels.
    ''' </summary>
    Private lastIdPersonLabel As Integer = 0

#Region "External links management"

    ''' <summary>
    ''' One external link. Every public setter except aDate also sets the date to Now, so code that
    ''' copies or loads a link must assign aDate after the other properties or the intended date is
    ''' lost.
    ''' </summary>
    Public Class ClassExternalLink
        Inherits ClassLogIt

        ''' <summary>
        ''' Backing store for aDate, starting at the object's creation time.
        ''' </summary>
        Private Property _Date As Date = Now()
        Public Property aDate As Date
            Get
                Return _Date
            End Get
            Set(value As Date)
                _Date = value
            End Set
        End Property
        Private Property _Type As ExternalType = ExternalType.notDefined
        Public Property Type As ExternalType
            Get
                Return _Type
            End Get
            Set(value As ExternalType)
                _Date = Now()
                _Type = value
            End Set
        End Property
        Private Property _Category As String = Nothing
        Public Property Category As String
            Get
                Return _Category
            End Get
            Set(value As String)
                _Date = Now()
                _Category = value
            End Set
        End Property
        Private Property _Data As String = Nothing
        Public Property Data As String
            Get
                Return _Data
            End Get
            Set(value As String)
                _Date = Now()
                _Data = value
            End Set
        End Property
        Private Property _Parameters As String = Nothing
        Public Property Parameters As String
            Get
                Return _Parameters
            End Get
            Set(value As String)
                _Date = Now()
                _Parameters = value
            End Set
        End Property
        ''' <summary>
        ''' Like the other setters, Notes and Label stamp the date; their backing fields are
        ''' declared further down, beside CopyTo.
        ''' </summary>
        Public Property Notes As String
            Get
                Return _Notes
            End Get
            Set(value As String)
                _Date = Now()
                _Notes = value
            End Set
        End Property
        Public Property Label As String
            Get
                Return _Label
            End Get
            Set(value As String)
                _Date = Now()
                _Label = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning Type goes through its setter, so the date is stamped again at construction;
        ''' InitObject then sets logging and InfoLabel, the prefix of every error message this class
        ''' reports.
        ''' </summary>
        Public Sub New(Optional theType As ExternalType = ExternalType.notDefined, Optional traceActivity As Boolean = False)
            MyBase.New()

            Try
                MyClass.Type = theType
                InitObject(traceActivity)
            Catch ex As Exception
                addError(InfoLabel & "- new object: " & theType & "|" & ex.Message, False, False)
            End Try

        End Sub
        ''' <summary>
        ''' Leaves Type at notDefined; the list loaders use this form to pass on their own logging
        ''' flag.
        ''' </summary>
        Public Sub New(traceActivity As Boolean)
            MyBase.New()

            Try
                InitObject(traceActivity)
            Catch ex As Exception
                addError(InfoLabel & "- new object|" & ex.Message, False, False)
            End Try

        End Sub
        ''' <summary>
        ''' When a language object exists, calls setDefaultLabels if no label id has been recorded
        ''' yet or if the language returns the text unkown for the stored id.
        ''' </summary>
        Private Sub InitObject(traceActivity As Boolean)
            Try
                logActivity = traceActivity
                InfoLabel = XmlExternalLink

                If currentLanguage IsNot Nothing Then
                    If lastIdPersonLabel <= 0 Then
                        setDefaultLabels()
                    ElseIf currentLanguage.GetClassMessage(InfoLabel, lastIdPersonLabel, "France") = "unkown" Then
                        setDefaultLabels()
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- initialization object|" & ex.Message, False, False)
            End Try
        End Sub
        ''' <summary>
        ''' Returns True only when currentLanguage exists; it resets the shared label id to 0, so
        ''' later instances take the first branch of InitObject again.
        ''' </summary>
        Private Function setDefaultLabels() As Boolean
            setDefaultLabels = False
            Try
                If currentLanguage IsNot Nothing Then
                    Dim aNation As String = "France"
                    aNation = "English"

                    lastIdPersonLabel = 0

                    Return True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- new object|" & ex.Message, False, False)
            End Try
        End Function

        Private _Notes As String = Nothing
        Private _Label As String = Nothing
        ''' <summary>
        ''' Fills aLink from this link, creating it when Nothing is passed; because aLink is ByRef
        ''' the caller receives the new object. The Id is copied only when setId is True, otherwise
        ''' the target keeps its own. aDate is assigned last because each earlier setter restamps
        ''' the target's date to Now.
        ''' </summary>
        Public Function CopyTo(ByRef aLink As ClassExternalLink, Optional setId As Boolean = False) As Boolean
            CopyTo = False
            Try
                If aLink Is Nothing Then aLink = New ClassExternalLink
                If aLink IsNot Nothing Then
                    If setId Then aLink.Id = MyClass.Id
                    aLink.Type = MyClass.Type
                    aLink.Category = MyClass.Category
                    aLink.Data = MyClass.Data
                    aLink.Parameters = MyClass.Parameters
                    aLink.Notes = MyClass.Notes
                    aLink.Label = MyClass.Label
                    aLink.aDate = MyClass.aDate
                    Return True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- copy failed.|" & ex.Message, False, False)
            End Try
        End Function
        ''' <summary>
        ''' Flattens the link to seven strings in the column order SetFromRow reads: Id, short date,
        ''' type name, category, data, parameters, notes. Label is not included, and the date loses
        ''' its time of day.
        ''' </summary>
        Public Function GetRow() As String()
            GetRow = Nothing
            Try
                Dim rowValues As String() = {MyClass.Id.ToString, aDate.ToShortDateString, MyClass.Type.ToString, MyClass.Category, MyClass.Data, MyClass.Parameters, MyClass.Notes}


                Return rowValues

            Catch ex As Exception
                addError(InfoLabel & "- set to row failed|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds a link from a row in GetRow's layout; a Nothing array or one shorter than seven
        ''' returns False without changes. Id and date come from text by implicit conversion, so a
        ''' non-numeric Id or unreadable date throws, is logged and returns False, with any earlier
        ''' fields already changed.
        ''' </summary>
        Public Function SetFromRow(theValues As String(), Optional addId As Boolean = True) As Boolean
            SetFromRow = False
            Try
                If theValues IsNot Nothing AndAlso theValues.Length >= 7 Then
                    If addId Then MyClass.Id = theValues(0)
                    ' Type goes through GetExternalType, so an unknown name becomes notDefined
                    ' rather than failing.
                    MyClass.Type = GetExternalType(theValues(2))
                    ' Calling ToString on a Nothing element throws, so columns 3 to 6 must each
                    ' hold a value.
                    MyClass.Category = theValues(3).ToString
                    MyClass.Data = theValues(4).ToString
                    MyClass.Parameters = theValues(5).ToString
                    MyClass.Notes = theValues(6).ToString
                    ' Set last so the date read from the row survives the stamps made by the
                    ' setters above.
                    aDate = theValues(1)
                    Return True

                End If
            Catch ex As Exception
                addError(InfoLabel & "- set from table failed|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Constructs the dialog with its second argument True and disposes it at once; True
        ''' reports only that construction did not throw.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            LoadFormLabels = False
            Try
                Dim aForm As New ExternalLinkDialog(logActivity, True)

                If aForm IsNot Nothing Then
                    aForm.Dispose()
                    aForm = Nothing
                    Return True
                End If

            Catch ex As Exception
                addError(InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True, False)
            End Try
        End Function

        ''' <summary>
        ''' Shows the link in a modal ExternalLinkDialog and, only when the user confirms with OK,
        ''' writes the edited values back and returns True; cancel or an error returns False and
        ''' leaves the link unchanged. theLabel is appended to the window title and on OK replaces
        ''' Label, while an empty theLabel keeps the current Label.
        ''' </summary>
        Public Function Display(Optional theLabel As String = Nothing, Optional displayAll As Boolean = True) As Boolean
            Display = False

            Dim DialogLink As ExternalLinkDialog = Nothing
            Try
                DialogLink = New ExternalLinkDialog(logActivity, False)

                If DialogLink Is Nothing Then
                    addError(InfoLabel & "- Unable to allocate new form to display external link", True, False)
                    Exit Function
                End If
                If Len(theLabel) > 0 Then DialogLink.Text &= " - " & theLabel
                DialogLink.LabelParameters.Visible = displayAll
                DialogLink.TextBoxParameters.Visible = displayAll
                DialogLink.ToolBarNotes.Visible = displayAll
                DialogLink.TextNotes.Visible = displayAll

                ' With displayAll False the parameters and notes controls are hidden and the
                ' window is shrunk to 310 pixels high.
                If Not displayAll Then
                    DialogLink.Height = 310
                End If

                DialogLink.LabelDate.Text = _Date.ToLongDateString & " - " & _Date.ToLongTimeString


                ' One option button is checked from the stored type; notDefined or any other value
                ' selects Undefined.
                Select Case _Type
                    Case ExternalType.Exe
                        DialogLink.SelectButtonProgram.Checked = True

                    Case ExternalType.File
                        DialogLink.SelectButtonFile.Checked = True

                    Case ExternalType.Folder
                        DialogLink.SelectButtonFolder.Checked = True

                    Case ExternalType.Mail
                        DialogLink.SelectButtonEmail.Checked = True

                    Case ExternalType.Url
                        DialogLink.SelectButtonWeb.Checked = True

                    Case ExternalType.Image
                        DialogLink.SelectButtonImage.Checked = True

                    Case ExternalType.ImageWeb
                        DialogLink.SelectButtonImageWeb.Checked = True

                    Case Else
                        DialogLink.SelectButtonUndefined.Checked = True

                End Select

                DialogLink.TextBoxCategory.Text = Category
                DialogLink.TextBoxLink.Text = Data
                DialogLink.TextBoxParameters.Text = Parameters

                DialogLink.TextNotes.Text = Notes

                DialogLink.ShowDialog()

                If DialogLink.DialogResult = Windows.Forms.DialogResult.OK Then
                    Me.logIt("Change external link values")

                    ' Buttons are tested in a fixed order and the first checked one wins; if none
                    ' is checked the type becomes notDefined.
                    If DialogLink.SelectButtonProgram.Checked Then
                        MyClass.Type = ExternalType.Exe
                    ElseIf DialogLink.SelectButtonFile.Checked Then
                        MyClass.Type = ExternalType.File
                    ElseIf DialogLink.SelectButtonFolder.Checked Then
                        MyClass.Type = ExternalType.Folder
                    ElseIf DialogLink.SelectButtonEmail.Checked Then
                        MyClass.Type = ExternalType.Mail
                    ElseIf DialogLink.SelectButtonWeb.Checked Then
                        MyClass.Type = ExternalType.Url
                    ElseIf DialogLink.SelectButtonImage.Checked Then
                        MyClass.Type = ExternalType.Image
                    ElseIf DialogLink.SelectButtonImageWeb.Checked Then
                        MyClass.Type = ExternalType.ImageWeb
                    Else
                        MyClass.Type = ExternalType.notDefined
                    End If

                    If Len(theLabel) > 0 Then MyClass.Label = theLabel

                    MyClass.Category = DialogLink.TextBoxCategory.Text
                    MyClass.Data = DialogLink.TextBoxLink.Text
                    MyClass.Parameters = DialogLink.TextBoxParameters.Text
                    MyClass.Notes = DialogLink.TextNotes.Text

                    ' Sets the date explicitly to the moment of confirmation, after all the other
                    ' setters have run.
                    MyClass.aDate = Now

                    Return True

                End If

            Catch ex As Exception
                addError(InfoLabel & "- display failed|" & ex.Message, False, False)
            Finally
                ' The Finally runs on every exit from the Try, including the returns above, so the
                ' dialog is disposed whenever it was created.
                If DialogLink IsNot Nothing Then DialogLink.Dispose()
                DialogLink = Nothing
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Collection of links keyed by their numeric Id; each loader either skips, replaces or fails
    ''' on a repeated Id, as noted at each.
    ''' </summary>
    Public Class ClassExternalLinkList
        Inherits ClassLogIt

        ''' <summary>
        ''' Each key equals the Id of the link stored under it; Add and the loaders keep this by
        ''' always using the link's Id as key.
        ''' </summary>
        Public Property LinkList As New Dictionary(Of ULong, ClassExternalLink)

        Public Sub New(Optional traceActivity As Boolean = False)
            MyBase.New()

            Try
                logActivity = traceActivity
                InfoLabel = XmlExternalLink
            Catch ex As Exception
                addError(InfoLabel & "- new object|" & ex.Message, False, False)
            End Try

        End Sub

        Public Sub Clear()
            Try
                LinkList.Clear()
            Catch ex As Exception
                addError(InfoLabel & "- clear list|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Stores theLink under its Id and overwrites its Label with theLabel; when the Id is
        ''' already present nothing changes, the attempt is logged and False is returned. A Nothing
        ''' link also returns False.
        ''' </summary>
        Public Function Add(theLabel As String, theLink As ClassExternalLink) As Boolean
            Add = False

            Try
                If theLink IsNot Nothing Then
                    If Not LinkList.ContainsKey(theLink.Id) Then
                        theLink.Label = theLabel
                        LinkList.Add(theLink.Id, theLink)
                        Add = True
                    Else
                        logIt("Unable to add this Link object, Id already exist.")
                    End If
                End If

            Catch ex As Exception
                addError(InfoLabel & "- add object|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Fills the list from a dictionary keyed by text; those keys are ignored and each entry is
        ''' copied, Id included, into a new ClassExternalLink, so later edits to the source objects
        ''' do not reach this list. A repeated Id replaces the earlier entry, and with
        ''' clearBeforeSetting False existing entries stay unless overwritten. A Nothing list
        ''' returns False.
        ''' </summary>
        Public Function SetLinkListFromLinkList(theList As Dictionary(Of String, ClassExternalLink), Optional clearBeforeSetting As Boolean = True) As Boolean
            SetLinkListFromLinkList = False
            Try
                If theList IsNot Nothing Then
                    logIt("Setting Company external links list from another link list: " & theList.Count)

                    If clearBeforeSetting Then
                        LinkList.Clear()
                    End If

                    For Each aKey As String In theList.Keys
                        Dim aLink As ClassExternalLink = New ClassExternalLink
                        theList.Item(aKey).CopyTo(aLink, True)

                        If LinkList.ContainsKey(aLink.Id) Then
                            LinkList.Remove(aLink.Id)
                        End If
                        LinkList.Add(aLink.Id, aLink)

                    Next

                    Return True
                End If
                logIt("Unable to set Company external links list from another empty list.")
            Catch ex As Exception
                addError(InfoLabel & "- setting list from another failed.|" & ex.Message, False, False)
            End Try
        End Function
        ''' <summary>
        ''' Rebuilds the list from grid rows, each converted by GridViewMgnt.GetRowToTable and
        ''' parsed by SetFromRow with its Id; rows that SetFromRow rejects are skipped. The list is
        ''' cleared first, so a failure mid-way leaves only the rows read before it.
        ''' </summary>
        Public Function SetLinkListFromGrid(DataGridLink As DataGridView) As Boolean
            SetLinkListFromGrid = False
            ' ii records how far the method got and is included in the logged error: 1 after the
            ' list check, 2 after clearing, 3 while reading a row, 4 once a row is being added.
            Dim ii As Integer = 0
            Try
                If DataGridLink Is Nothing Then
                    Exit Function
                End If
                If LinkList Is Nothing Then LinkList = New Dictionary(Of ULong, ClassExternalLink)
                ii = 1
                If LinkList IsNot Nothing Then
                    Dim aRowLink As ClassExternalLink = Nothing
                    Dim aRowValues() As String = New String(DataGridLink.Columns.Count - 1) {}
                    LinkList.Clear()
                    ii = 2
                    For Each aRow As DataGridViewRow In DataGridLink.Rows
                        aRowLink = New ClassExternalLink(logActivity)
                        If aRowLink IsNot Nothing Then
                            ii = 3
                            aRowValues = GridViewMgnt.GetRowToTable(aRow)
                            If aRowLink.SetFromRow(aRowValues, True) Then
                                ii = 4
                                ' Unlike Add, this calls Dictionary.Add directly, so a repeated Id
                                ' throws, ends the loop through the Catch and returns False.
                                LinkList.Add(aRowLink.Id, aRowLink)
                            End If
                        End If
                    Next

                    Return True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting External Links from Grid: " & ii & "|" & ex.Message, False, False)
            End Try

        End Function

        ''' <summary>
        ''' Appends one ExternalLinks element to aNode and fills it with a Link element per entry;
        ''' theXml and aNode must both be given. Returns True once every entry has been attempted,
        ''' and False for an empty list, a failed allocation or an exception; a single Link that
        ''' cannot be created or appended is logged and skipped.
        ''' </summary>
        Public Function PushToXml(ByRef theXml As XmlMgnt, theNode As String, ByRef aNode As XmlNode, Optional logActivity As Boolean = False) As Boolean
            PushToXml = False
            ' logAct tracks progress for the error message, for example 42: 4 while writing the
            ' child elements of the link with key 42.
            Dim logAct As String = ""
            Try
                If theXml Is Nothing Or aNode Is Nothing Then Exit Function
                If LinkList IsNot Nothing Then
                    If LinkList.Count > 0 Then
                        logIt("Adding links list: " & LinkList.Count)

                        Dim linkNodes As XmlNode = theXml.CreateNode(theNode, XmlExternalLinks)
                        If linkNodes IsNot Nothing Then
                            logAct = "1"
                            If aNode.AppendChild(linkNodes) Is Nothing Then
                                addError(InfoLabel & "- unable to add link sub node.|" & aNode.InnerText, False, False)
                                Exit Function
                            End If

                            Dim linkNode As XmlNode = Nothing
                            Dim aLink As ClassExternalLink = Nothing
                            logAct = "2"
                            For Each aKey As ULong In LinkList.Keys
                                aLink = LinkList.Item(aKey)
                                If aLink IsNot Nothing Then
                                    logAct = (aKey).ToString
                                    linkNode = theXml.CreateNode(theNode & "/ExternalLinks", XmlLink)
                                    If linkNode IsNot Nothing Then
                                        logAct &= ": 3"
                                        ' key, date and type are attributes, which is where
                                        ' SetFromXmlNode and CheckXmlExternalLinks look for them;
                                        ' the date is written by Date.ToString in the current
                                        ' culture's format and read back by implicit conversion.
                                        theXml.SetAttribute(linkNode, theXml.CreateAttribute("key", aKey.ToString))
                                        theXml.SetAttribute(linkNode, theXml.CreateAttribute("date", aLink.aDate.ToString))
                                        theXml.SetAttribute(linkNode, theXml.CreateAttribute("type", aLink.Type.ToString))

                                        logAct &= ": 4"
                                        ' Only non-empty values get an element; on reading, a
                                        ' missing element leaves the property Nothing, so empty
                                        ' and Nothing are not told apart after a round trip.
                                        If Len(aLink.Category) > 0 Then
                                            theXml.addElement(linkNode, XmlLinkCategory, aLink.Category, CStr(Nothing), "id")
                                        End If
                                        If Len(aLink.Data) > 0 Then
                                            ' The link value is written under the literal name
                                            ' Data, which SetFromXmlNode and CheckXmlExternalLinks
                                            ' also use.
                                            theXml.addElement(linkNode, "Data", aLink.Data, CStr(Nothing), "id")
                                        End If
                                        If Len(aLink.Parameters) > 0 Then
                                            theXml.addElement(linkNode, XmlLinkParameters, aLink.Parameters, CStr(Nothing), "id")
                                        End If
                                        If Len(aLink.Notes) > 0 Then
                                            theXml.addElement(linkNode, XmlLinkNotes, aLink.Notes, CStr(Nothing), "id")
                                        End If
                                        If Len(aLink.Label) > 0 Then
                                            theXml.addElement(linkNode, XmlLinkLabel, aLink.Label, CStr(Nothing), "id")
                                        End If

                                        logAct &= ": 5"
                                        If linkNodes.AppendChild(linkNode) Is Nothing Then
                                            addError(InfoLabel & "- unable to add link child node.|Link", False, False)
                                        End If

                                    Else
                                        addError(InfoLabel & "- unable to add link node.|" & theNode & "/ExternalLinks/Link", False, False)
                                    End If
                                End If
                            Next

                            Return True
                        End If
                        addError(InfoLabel & "- unable to allocate link node.|ExternalLinks", False, False)
                    Else
                        logIt("External links list is empty.")

                    End If

                End If

            Catch ex As Exception
                addError("ExternalLink- setting External Links to Xml Node failed: " & logAct & "|" & ex.Message, False, False)
            End Try
        End Function
        ''' <summary>
        ''' Clears the list and reads each child of theNode as one link, in the layout PushToXml
        ''' writes. A key attribute becomes the Id only when IsNumeric accepts it; otherwise the Id
        ''' keeps the new object's default. A later child with an Id already present is logged and
        ''' dropped, so the first wins. Returns False for a Nothing node.
        ''' </summary>
        Public Function SetFromXmlNode(ByVal theNode As XmlNode) As Boolean
            SetFromXmlNode = False
            Try
                If theNode IsNot Nothing Then
                    logIt("Loading external links list.")

                    Dim aLink As ClassExternalLink = Nothing
                    If LinkList Is Nothing Then LinkList = New Dictionary(Of ULong, ClassExternalLink)

                    If LinkList Is Nothing Then
                        logIt("Unable to load Xml external links information in null object.")
                    Else
                        LinkList.Clear()

                        For Each chNode As XmlNode In theNode.ChildNodes
                            aLink = New ClassExternalLink(logActivity)
                            If chNode.Attributes.GetNamedItem("key") IsNot Nothing Then
                                Dim aValue As String = chNode.Attributes.GetNamedItem("key").InnerText
                                If IsNumeric(aValue) Then aLink.Id = CLng(aValue)
                            End If
                            If chNode.SelectSingleNode(XmlLinkCategory) IsNot Nothing Then
                                aLink.Category = chNode.SelectSingleNode(XmlLinkCategory).InnerText
                            End If
                            If chNode.SelectSingleNode("Data") IsNot Nothing Then
                                aLink.Data = chNode.SelectSingleNode("Data").InnerText
                            End If

                            If chNode.SelectSingleNode(XmlLinkParameters) IsNot Nothing Then
                                aLink.Parameters = chNode.SelectSingleNode(XmlLinkParameters).InnerText
                            End If
                            If chNode.SelectSingleNode(XmlLinkNotes) IsNot Nothing Then
                                aLink.Notes = chNode.SelectSingleNode(XmlLinkNotes).InnerText
                            End If
                            If chNode.SelectSingleNode(XmlLinkLabel) IsNot Nothing Then
                                aLink.Label = chNode.SelectSingleNode(XmlLinkLabel).InnerText
                            End If
                            ' Type and date are read after the other fields, the date last so a
                            ' saved date survives the setters' stamps; without a date attribute
                            ' the link keeps the time it was loaded.
                            If chNode.Attributes.GetNamedItem("type") IsNot Nothing Then
                                aLink.Type = GetExternalType(chNode.Attributes.GetNamedItem("type").InnerText)
                            End If
                            If chNode.Attributes.GetNamedItem("date") IsNot Nothing Then
                                aLink.aDate = chNode.Attributes.GetNamedItem("date").InnerText
                            End If

                            If Not LinkList.ContainsKey(aLink.Id) Then
                                LinkList.Add(aLink.Id, aLink)
                            Else
                                logIt("Unable to add External Link in object list with duplicate key: " & aLink.Id)
                            End If
                        Next

                        Return True
                    End If
                End If

            Catch ex As Exception
                addError("ExternalLink- setting External Links from Xml Node failed|" & ex.Message, False, False)
            End Try
        End Function
    End Class

#End Region
#End Region

End Module
