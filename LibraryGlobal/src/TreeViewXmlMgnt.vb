' Moves the contents of a WinForms TreeView to and from XML files in two ways. TreeXmlMgnt works
' on the XML document of its XmlMgnt base. Loading walks that document recursively and rebuilds
' tree nodes, taking each node's look and state from its attributes. Saving walks the tree the
' other way, adds one element per node under its parent's path, and hands the document to SaveIt.
' SerialTreeXml copies the tree into DataTree/DataNode structures that hold only Name, Text, Tag
' and children, and reads or writes them with XmlSerializer. Failures are caught and reported
' through addError, and the method returns False.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Windows.Forms
Imports LibraryGlobal.XmlDataMgnt
Imports LibraryGlobal.LogEventManagement

Public Module TreeViewXmlMgnt
	''' <summary>
	''' Used as InfoLabel, so it prefixes every log and error message from TreeXmlMgnt.
	''' </summary>
	Public Const XmlTreeXml = "TreeXml"
	''' <summary>
	''' Root element name used by the parameterless constructor. DisplayXmlToTree skips an element
	''' with this name instead of making a tree node for it.
	''' </summary>
	Public Const XmlTreeRoot = "Root"

	Public Class TreeXmlMgnt
		Inherits XmlMgnt
		''' <summary>
		''' The tree that load and save act on. When it is Nothing, LoadTheFileToTree,
		''' LoadDataToTree and SaveUnderFile build no nodes and return False.
		''' </summary>
		Public Property theTreeView As TreeView = Nothing
		'-------------------------------------------------------
		Public Sub New(ByVal theFile As String, Optional ByVal theTree As TreeView = Nothing, Optional ByVal loadIt As Boolean = False, _
					Optional ByVal theCaption As String = Nothing, Optional ByVal theRootName As String = "Root", Optional ByVal traceActivity As Boolean = False, _
					Optional ByVal uncryptKey As String = Nothing)
			MyBase.New(False, False, Nothing)
			Try
				logActivity = traceActivity
				InfoLabel = XmlTreeXml
				rootName = theRootName
				Caption = theCaption

				theTreeView = theTree
				' Len of Nothing is 0, so an omitted caption is derived. It takes the first node's
				' text, which TopNode's text replaces when TopNode exists, and falls back to the
				' product name for an empty or missing tree.
				If Len(Caption) <= 0 Then
					If theTreeView IsNot Nothing AndAlso theTreeView.GetNodeCount(True) > 0 Then
						Caption = theTreeView.Nodes(0).Text
						If theTreeView.TopNode IsNot Nothing Then Caption = theTreeView.TopNode.Text
					Else
						Caption = Application.ProductName
					End If
				End If

				' Either loads the existing file or prepares a root in the document, so the object
				' is ready for either load or save.
				SetFile(theFile, loadIt, uncryptKey)
			Catch ex As Exception
				addError($"{InfoLabel}- new object: {ex.Message}|{theFile}", False, False)
			End Try
		End Sub
		'-------------------------------------------------------
		Public Sub New(Optional ByVal theTree As TreeView = Nothing, Optional ByVal traceActivity As Boolean = False)
			MyBase.New(False, False, Nothing)
			Try
				logActivity = traceActivity
				InfoLabel = XmlTreeXml
				rootName = XmlTreeRoot

				theTreeView = theTree
				' Unlike the file constructor, this one ignores any caption and always derives it
				' from the product name or the tree's top node.
				Caption = Application.ProductName
				If theTreeView IsNot Nothing Then
					If theTreeView.GetNodeCount(True) > 0 Then
						Caption = theTreeView.TopNode.Text
					End If
				End If

			Catch ex As Exception
				addError($"{InfoLabel}- new object.|{ex.Message}", False, False)
			End Try
		End Sub
		'-------------------------------------------------------
		Public Property theTreeFile As String
			Get
				Return theXmlFile
			End Get
			Set(value As String)
				theXmlFile = value
			End Set
		End Property
		'-------------------------------------------------------
		Public Function SetFile(ByVal theFile As String, Optional ByVal loadIt As Boolean = False, Optional ByVal uncryptKey As String = Nothing) As Boolean
			Dim returnValue As Boolean = False
			Try
				theXmlFile = theFile
				' Loads only when the file exists and loadIt is True. Exit Try then returns the
				' load result and skips CreateRoot. A missing file or loadIt False falls through
				' to CreateRoot, and its result is returned instead.
				If IO.File.Exists(theFile) Then
					If loadIt Then
						returnValue = LoadTheFile(theXmlFile, uncryptKey) : Exit Try
					End If
				End If
				returnValue = CreateRoot(Nothing, Nothing)
			Catch ex As Exception
				addError($"{InfoLabel}- setting file operation failed: {ex.Message}|{theFile}", False, False)
			End Try
			Return returnValue
		End Function
		'-------------------------------------------------------
		Public Function LoadTheFileToTree(Optional ByVal theFile As String = Nothing, Optional ByVal setIcon As Boolean = True, Optional ByVal uncryptKey As String = Nothing) As Boolean
			Dim returnValue As Boolean = False
			Try
				' The file is loaded into the document even when no tree is attached, but the
				' result stays False in that case.
				If LoadTheFile(theFile, uncryptKey) Then
					If theTreeView IsNot Nothing Then returnValue = LoadDataToTree(setIcon) : Exit Try
				End If
			Catch ex As Exception
				addError($"{InfoLabel}- unable to load Xml file to Tree: {ex.Message}|{theFile}", False, False)
			End Try
			Return returnValue
		End Function
		'-------------------------------------------------------
		Public Function LoadDataToTree(Optional ByVal setIcon As Boolean = True) As Boolean
			Dim returnValue As Boolean = False
			Try
				If theTreeView IsNot Nothing Then
					Dim anIcon As Boolean = setIcon
					Dim currentTreeNode As TreeNode = Nothing

					' Existing nodes are removed, so loading replaces the tree's content rather
					' than merging into it.
					theTreeView.Nodes.Clear()
					theTreeView.BeginUpdate()

					' Without an ImageList, icon attributes in the file are skipped rather than
					' applied.
					If theTreeView.ImageList Is Nothing Then anIcon = False

					' The walk starts at the document node with no current tree node, so
					' attributes above the first real element have nothing to apply to.
					returnValue = DisplayXmlToTree(theXmlDoc, theTreeView.Nodes, currentTreeNode, anIcon)
				End If
			Catch ex As Exception
				addError($"{InfoLabel}- unable to load Xml data to Tree.|{ex.Message}", False, False)
			Finally
				If theTreeView IsNot Nothing Then theTreeView.EndUpdate()
			End Try
			Return returnValue
		End Function
		'-------------------------------------------------------
		Private Function DisplayXmlToTree(ByVal currentXmlNode As XmlNode, ByVal treeNodeCollection As TreeNodeCollection, ByRef currentTreeNode As TreeNode, Optional ByVal setIcon As Boolean = True) As Boolean
			Dim returnValue As Boolean = False
			Try
				If currentXmlNode Is Nothing Or treeNodeCollection Is Nothing Then Exit Function
				Dim subXmlNode As XmlNode = Nothing
				Dim attXmlNode As XmlAttribute = Nothing
				Dim localCurrentTreeNode As TreeNode = Nothing
				Dim localTreeNodeCollection As TreeNodeCollection = treeNodeCollection

				Select Case currentXmlNode.NodeType
					Case XmlNodeType.Element
						' The root element makes no tree node, so its children land directly in
						' the caller's collection and become top-level nodes.
						If currentXmlNode.Name <> rootName Then
							localCurrentTreeNode = treeNodeCollection.Add(currentXmlNode.Name)
							localTreeNodeCollection = localCurrentTreeNode.Nodes
						End If

					Case XmlNodeType.Attribute
						' Attributes apply to the tree node made by their owning element.
						' Attributes of the root element arrive with Nothing here and are ignored.
						If currentTreeNode IsNot Nothing Then
							Select Case currentXmlNode.Name
								Case "ImgKey"
									If setIcon Then currentTreeNode.ImageKey = currentXmlNode.Value
								Case "SlImgKey"
									If setIcon Then currentTreeNode.SelectedImageKey = currentXmlNode.Value
								Case "SlImgIndex"
									' CInt throws on non-numeric text. That is caught by this call
									' only, so the attribute is skipped, an error is logged, and
									' the caller's loop goes on with the rest.
									If setIcon Then currentTreeNode.SelectedImageIndex = CInt(currentXmlNode.Value)
								Case "StImgKey"
									If setIcon Then currentTreeNode.StateImageKey = currentXmlNode.Value
								Case "StImgIndex"
									If setIcon Then currentTreeNode.StateImageIndex = CInt(currentXmlNode.Value)
								Case "Selected"
									' Only scrolls the node into view. The node is not made the
									' selected node.
									If CBool(currentXmlNode.Value) Then currentTreeNode.EnsureVisible()
								Case "Checked"
									If currentTreeNode.TreeView.CheckBoxes Then
										' The stored text ("True" or "False", as written by
										' PushNodesToFile) is converted to Boolean implicitly. The
										' value is applied only when the tree shows check boxes.
										If currentXmlNode.Value Then
											currentTreeNode.Checked = True
										Else
											currentTreeNode.Checked = False
										End If
									End If
								Case "Expanded"
									If CBool(currentXmlNode.Value) Then
										' The parent is expanded first so that the expanded node
										' can show. Every saved node carries this attribute, so
										' nodes saved as collapsed are collapsed again on load.
										If currentTreeNode.Parent IsNot Nothing Then
											If Not currentTreeNode.Parent.IsExpanded Then currentTreeNode.Parent.Expand()
										End If
										currentTreeNode.Expand()
									Else
										currentTreeNode.Collapse()
									End If
								Case "Tip"
									currentTreeNode.ToolTipText = currentXmlNode.Value
								Case "Tag"
									currentTreeNode.Tag = CStr(currentXmlNode.Value)
								Case "Font"
									' Reads the font string produced by the same Font
									' TypeConverter in PushNodesToFile.
									Dim convFont As TypeConverter = TypeDescriptor.GetConverter(GetType(Drawing.Font))
									currentTreeNode.NodeFont = CType(convFont.ConvertFromString(currentXmlNode.Value), Drawing.Font)
								Case "BkColor"
									' Colors are stored as ARGB integers from ToArgb. For example,
									' opaque red is stored as -65536 and FromArgb(-65536) gives it
									' back.
									currentTreeNode.BackColor = Drawing.Color.FromArgb(CType(currentXmlNode.Value, Integer))
								Case "FrColor"
									currentTreeNode.ForeColor = Drawing.Color.FromArgb(CType(currentXmlNode.Value, Integer))
							End Select
						End If

					Case XmlNodeType.Text
						' The element's text child carries the displayed text, which replaces the
						' element name the node was created with. An attribute's own text child
						' also reaches this case, but with no tree node, so it leaves the node
						' text alone.
						If currentTreeNode IsNot Nothing Then currentTreeNode.Text = currentXmlNode.Value

					' These node types create nothing themselves, but their attributes and
					' children are still walked below. That is how the Document node's children
					' are reached.
					Case XmlNodeType.CDATA
					Case XmlNodeType.Comment
					Case XmlNodeType.Document
					Case XmlNodeType.DocumentFragment
					Case XmlNodeType.DocumentType
					Case XmlNodeType.EndElement
					Case XmlNodeType.EndEntity
					Case XmlNodeType.Entity
					Case XmlNodeType.EntityReference
					Case XmlNodeType.Notation
					Case XmlNodeType.None
					Case XmlNodeType.ProcessingInstruction
					Case XmlNodeType.SignificantWhitespace
					Case XmlNodeType.Whitespace
					Case XmlNodeType.XmlDeclaration

					Case Else
						addError($"{InfoLabel}- unable to add Xml Node Type|{currentXmlNode.NodeType.ToString()}", False, False)
				End Select

				' Attributes are walked before children, so a node's style and state are set
				' before its child nodes are added.
				If currentXmlNode.Attributes IsNot Nothing Then
					For Each attXmlNode In currentXmlNode.Attributes
						DisplayXmlToTree(attXmlNode, localTreeNodeCollection, localCurrentTreeNode, setIcon)
					Next
				End If

				If currentXmlNode IsNot Nothing And currentXmlNode.HasChildNodes Then
					For Each subXmlNode In currentXmlNode.ChildNodes
						DisplayXmlToTree(subXmlNode, localTreeNodeCollection, localCurrentTreeNode, setIcon)
					Next
				End If

				' Failures in child calls are logged there and do not change this result.
				returnValue = True
			Catch ex As Exception
				addError($"{InfoLabel}- unable to add and display Xml Node to Tree: {currentXmlNode.Value}|{ex.Message}", False, False)
			End Try
			Return returnValue
		End Function
		'-------------------------------------------------------
		Public Function SaveUnderFile(ByVal theFile As String, Optional ByVal saveInvisible As Boolean = True, Optional ByVal backupFileBefore As Boolean = False, Optional ByVal uncryptKey As String = Nothing) As Boolean
			Dim returnValue As Boolean = False
			Try
				WriteTheLog("Save under this file: " & theFile, "XmlTree", False, False, False)
				theXmlFile = theFile
				' Points the document at the new path and prepares its root before pushing the
				' tree's nodes.
				If CreateRoot(Nothing, Nothing) Then returnValue = SaveUnderFile(saveInvisible, backupFileBefore, uncryptKey)
			Catch ex As Exception
				addError($"{InfoLabel}- unable to save under Xml file: {ex.Message}|{theFile}:{saveInvisible}", False, False)
			End Try
			Return returnValue
		End Function
		'-------------------------------------------------------
		Public Function SaveUnderFile(Optional ByVal saveInvisible As Boolean = True, Optional ByVal backupFileBefore As Boolean = False, Optional ByVal uncryptKey As String = Nothing) As Boolean
			Dim returnValue As Boolean = False
			Try
				' Needs both a file path and a tree. Otherwise nothing is written and the result
				' is False.
				If Len(theTreeFile) > 0 And theTreeView IsNot Nothing Then
					WriteTheLog("Save data Tree under file: " & saveInvisible, InfoLabel, False, False, False)

					' Clears the base class's automatic load and save flags before nodes are added
					' one by one and the document is saved once by SaveIt.
					AutoFileSaving = False
					AutoFileLoading = False

					theTreeView.BeginUpdate()
					' Only top-level nodes are passed here. PushNodesToFile recurses into their
					' children.
					For Each currentTreeNode As TreeNode In theTreeView.Nodes
						PushNodesToFile(currentTreeNode, saveInvisible)
					Next

					returnValue = SaveIt(True, uncryptKey, False)
				End If
			Catch ex As Exception
				addError($"{InfoLabel}- unable to save under Xml: {ex.Message}|{saveInvisible}", False, False)
			Finally
				If theTreeView IsNot Nothing Then theTreeView.EndUpdate()
			End Try
			Return returnValue
		End Function
		'-------------------------------------------------------
		Private Function PushNodesToFile(ByVal theNode As TreeNode, Optional ByVal saveInvisible As Boolean = False) As Boolean
			Dim returnValue As Boolean = False
			Dim partPath As String = Nothing

			Try
				If theNode Is Nothing Then Exit Function
				If Not saveInvisible Then
					If Not theNode.IsVisible Then Exit Function
				End If
				If theNode.Parent IsNot Nothing Then partPath = theNode.Parent.FullPath

				WriteTheLog($"Push the Tree node to file: [{partPath}] {theNode.Text}", InfoLabel, False, False, False)

				If addElement(partPath, theNode.Text, theNode.Text, True) Then
					' Rebuilds the path of the element just added so that the attributes below
					' attach to it.
					partPath = $"{CheckRootPath(partPath)}/{checkNumericElement(theNode.Text, True)}"

					WriteTheLog($"Push the node attributes to file: {partPath}", InfoLabel, False, False, False)

					' Empty colors, unset image indexes (WinForms uses -1) and empty strings are
					' left out, so on load those properties keep their defaults.
					If theNode.BackColor.IsEmpty = False Then addAttribute(partPath, "BkColor", theNode.BackColor.ToArgb.ToString())
					If theNode.ForeColor.IsEmpty = False Then addAttribute(partPath, "FrColor", theNode.ForeColor.ToArgb.ToString())
					If theNode.ImageKey IsNot Nothing Then addAttribute(partPath, "ImgKey", theNode.ImageKey.ToString())
					If theNode.SelectedImageKey IsNot Nothing Then addAttribute(partPath, "SlImgKey", theNode.SelectedImageKey.ToString())
					If theNode.SelectedImageIndex >= 0 Then addAttribute(partPath, "SlImgIndex", theNode.SelectedImageIndex.ToString())
					If theNode.StateImageIndex >= 0 Then addAttribute(partPath, "StImgIndex", theNode.StateImageIndex.ToString())
					If Len(theNode.StateImageKey) > 0 Then addAttribute(partPath, "StImgKey", theNode.StateImageKey)
					If Len(theNode.Tag?.ToString()) > 0 Then addAttribute(partPath, "Tag", theNode.Tag.ToString())
					If Len(theNode.ToolTipText) > 0 Then addAttribute(partPath, "Tip", theNode.ToolTipText.ToString())
					' Checked and Selected are written only when true, so a missing attribute
					' leaves the node unchecked and not scrolled into view.
					If theNode.Checked Then addAttribute(partPath, "Checked", theNode.Checked.ToString())
					If theNode.IsSelected Then addAttribute(partPath, "Selected", theNode.IsSelected.ToString())
					' Always written, so the load can collapse nodes as well as expand them.
					addAttribute(partPath, "Expanded", theNode.IsExpanded.ToString())
					If theNode.NodeFont IsNot Nothing Then addAttribute(partPath, "Font", TypeDescriptor.GetConverter(GetType(Drawing.Font)).ConvertToString(theNode.NodeFont))

					' Set before recursion, so a failure in a child does not turn this node's
					' result to False.
					returnValue = True

					'-- is recursing
					For Each wrkNode As TreeNode In theNode.Nodes
						PushNodesToFile(wrkNode, saveInvisible)
					Next
				End If
			Catch ex As Exception
				addError($"{InfoLabel}- unable to push a Node to Xml: {ex.Message}|{partPath}:{theTreeFile}", False, False)
			End Try
			Return returnValue
		End Function
	End Class
	'-------------------------------------------------------
	Public Class SerialTreeXml
		Inherits ClassLogIt
		''' <summary>
		''' Only sets up logging. The serializer is created for each call in the read and write
		''' methods.
		''' </summary>
		Public Sub New(Optional ByVal traceActivity As Boolean = False)
			Try
				logActivity = traceActivity
				InfoLabel = "SerialTreeXml"
			Catch ex As Exception
				addError($"{InfoLabel}- new object|{ex.Message}", False, False)
			End Try
		End Sub
		'-------------------------------------------------------
		Public Function unserialTreeFromXmlFile(ByRef theTree As TreeView, ByVal theFile As String) As Boolean
			Dim returnValue As Boolean = False
			Dim theReader As IO.FileStream = Nothing
			Dim aFlow As XmlTextReader = Nothing
			Dim theSerial As XmlSerializer = Nothing
			Dim oCache As SerialTreeXml.DataTree = Nothing

			Try
				If theTree Is Nothing Or Len(theFile) <= 0 Then Exit Function
				theSerial = New XmlSerializer(GetType(SerialTreeXml.DataTree))
				If theSerial Is Nothing Then Exit Function

				theReader = New IO.FileStream(theFile, IO.FileMode.Open, IO.FileAccess.Read)
				If theReader Is Nothing Then Exit Function

				aFlow = New XmlTextReader(theReader)
				If aFlow Is Nothing Then Exit Function
				' With no resolver, the reader does not fetch external DTDs or entities named in
				' the file.
				aFlow.XmlResolver = Nothing

				' A file whose root is not a DataTree makes Deserialize throw, which is caught and
				' reported, and the result is False.
				oCache = CType(theSerial.Deserialize(aFlow), SerialTreeXml.DataTree)

				returnValue = oCache.PopulateTree(theTree)

			Catch ex As Exception
				addError($"{InfoLabel}- unable to load serialized tree data: {theFile}|{ex.Message}", False, False)
			Finally
				' The reader is closed before the stream under it. These run on every exit path,
				' including the early exits.
				If aFlow IsNot Nothing Then aFlow.Close()
				If theReader IsNot Nothing Then theReader.Close()

				aFlow = Nothing
				theReader = Nothing
				theSerial = Nothing
			End Try
			Return returnValue
		End Function
		'-------------------------------------------------------
		<Serializable>
		Public Structure DataTree
			''' <summary>
			''' Top-level nodes in tree order, each holding its own subtree.
			''' </summary>
			Public theNodes() As DataNode

			Public Sub New(ByVal theTreev As TreeView)
				Try
					' With zero nodes, ReDim to -1 gives an empty array, so PopulateTree later
					' returns False for an empty tree.
					ReDim theNodes(theTreev.Nodes.Count - 1)
					For x As Integer = 0 To theTreev.Nodes.Count - 1
						theNodes(x) = New DataNode(theTreev.Nodes(x))
					Next
				Catch ex As Exception
					addError($"TreeSerial- unable to read Tree|{ex.Message}", False, False)
				End Try
			End Sub

			''' <summary>
			''' Appends the stored nodes to the tree and returns False when there is nothing to add.
			''' Because the tree is passed ByRef, a caller that passes Nothing gets back a new
			''' TreeView.
			''' </summary>
			Public Function PopulateTree(ByRef theTreev As TreeView) As Boolean
				Dim returnValue As Boolean = False
				Try
					If theNodes Is Nothing OrElse theNodes.Length = 0 Then Exit Try
					If theTreev Is Nothing Then theTreev = New TreeView
					If theTreev Is Nothing Then Exit Try

					theTreev.BeginUpdate()
					For x As Integer = 0 To theNodes.Length - 1
						' Each ToTreeNode call rebuilds a complete subtree before it is added.
						' BeginUpdate keeps the tree from redrawing on each add.
						theTreev.Nodes.Add(theNodes(x).ToTreeNode)
					Next

					returnValue = True
				Catch ex As Exception
					addError($"TreeSerial- unable to populate Tree|{ex.Message}", False, False)
				Finally
					If theTreev IsNot Nothing Then theTreev.EndUpdate()
				End Try

				Return returnValue
			End Function
		End Structure
		'------------------------------------------------------- 
		<Serializable>
		Public Structure DataNode
			''' <summary>
			''' Name, Text and Tag are the only node properties that survive this round trip.
			''' </summary>
			Public Name As String
			Public Text As String
			Public Tag As Object
			Public theNodes() As DataNode

			Public Sub New(ByVal theNode As TreeNode)
				Try
					Name = theNode.Name
					Text = theNode.Text
					Tag = theNode.Tag
					' Leaf nodes keep theNodes as Nothing rather than an empty array. ToTreeNode
					' treats both the same way.
					If theNode.Nodes.Count = 0 Then Exit Try
					ReDim theNodes(theNode.Nodes.Count - 1)
					For x As Integer = 0 To theNode.Nodes.Count - 1
						theNodes(x) = New DataNode(theNode.Nodes(x))
					Next
				Catch ex As Exception
					addError($"NodeSerial- unable to read NodeData|{ex.Message}", False, False)
				End Try
			End Sub

			''' <summary>
			''' Recursively rebuilds a TreeNode and its descendants from the stored fields. An
			''' exception is logged, and whatever was built before it is returned.
			''' </summary>
			Public Function ToTreeNode() As TreeNode
				Dim returnValue As TreeNode = Nothing
				Try
					returnValue = New TreeNode(Text)
					If returnValue IsNot Nothing Then
						returnValue.Tag = Tag
						returnValue.Name = Name
						If theNodes Is Nothing OrElse theNodes.Length = 0 Then Exit Try

						For x As Integer = 0 To theNodes.Length - 1
							returnValue.Nodes.Add(theNodes(x).ToTreeNode)
						Next
					End If

				Catch ex As Exception
					addError($"NodeSerial- unable to set NodeData|{ex.Message}", False, False)
				End Try
				Return returnValue
			End Function
		End Structure
		'------------------------------------------------------- 
		Public Function SerialTreeToXmlFile(ByVal theTree As TreeView, ByVal theFile As String, Optional ByVal aComment As String = Nothing) As Boolean
			Dim returnValue As Boolean = False
			Dim theWriter As IO.FileStream = Nothing
			Dim xmlFlow As XmlTextWriter = Nothing
			Dim theSerial As XmlSerializer = Nothing

			Try
				If theTree Is Nothing Or Len(theFile) <= 0 Then Exit Function
				theSerial = New XmlSerializer(GetType(SerialTreeXml.DataTree))
				If theSerial Is Nothing Then Exit Function

				' FileMode.Create overwrites any existing file.
				theWriter = New IO.FileStream(theFile, IO.FileMode.Create)
				If theWriter Is Nothing Then Exit Function

				' With no encoding given, the writer uses UTF-8.
				xmlFlow = New XmlTextWriter(theWriter, Nothing)
				If xmlFlow Is Nothing Then Exit Function

				xmlFlow.Formatting = Formatting.Indented
				' The optional comment is written before the serialized root element.
				If Len(aComment) > 0 Then xmlFlow.WriteComment(aComment)

				theSerial.Serialize(xmlFlow, New DataTree(theTree))
				returnValue = True
			Catch ex As Exception
				addError($"{InfoLabel}- unable to save serial tree data in file: {theFile}|{ex.Message}", False, False)
			Finally
				If xmlFlow IsNot Nothing Then xmlFlow.Close()
				If theWriter IsNot Nothing Then theWriter.Close()

				xmlFlow = Nothing
				theWriter = Nothing
				theSerial = Nothing
			End Try
			Return returnValue
		End Function

		''' <summary>
		''' Returns the stored structure without touching any TreeView, so a caller can inspect or
		''' change it before calling PopulateTree.
		''' </summary>
		Public Function unserialTreeFromXmlFile(ByRef theTree As SerialTreeXml.DataTree, ByVal theFile As String) As Boolean
			Dim returnValue As Boolean = False
			Dim theReader As IO.FileStream = Nothing
			Dim aFlow As XmlTextReader = Nothing
			Dim theSerial As XmlSerializer = Nothing

			Try
				If Len(theFile) <= 0 Then Exit Function
				theSerial = New XmlSerializer(GetType(SerialTreeXml.DataTree))
				If theSerial Is Nothing Then Exit Function

				theReader = New IO.FileStream(theFile, IO.FileMode.Open, IO.FileAccess.Read)
				If theReader Is Nothing Then Exit Function

				aFlow = New XmlTextReader(theReader)
				If aFlow Is Nothing Then Exit Function
				aFlow.XmlResolver = Nothing

				theTree = CType(theSerial.Deserialize(aFlow), SerialTreeXml.DataTree)

				returnValue = True
			Catch ex As Exception
				addError($"{InfoLabel}- unable to load serialized tree data: {theFile}|{ex.Message}", False, False)
			Finally
				If aFlow IsNot Nothing Then aFlow.Close()
				If theReader IsNot Nothing Then theReader.Close()

				aFlow = Nothing
				theReader = Nothing
				theSerial = Nothing
			End Try
			Return returnValue
		End Function

		''' <summary>
		''' Writes a DataTree that is already built, for example one read by the overload above, in
		''' the same format as the TreeView overload.
		''' </summary>
		Public Function SerialTreeToXmlFile(ByVal theTree As SerialTreeXml.DataTree, ByVal theFile As String, Optional ByVal aComment As String = Nothing) As Boolean
			Dim returnValue As Boolean = False
			Dim theWriter As IO.FileStream = Nothing
			Dim xmlFlow As XmlTextWriter = Nothing
			Dim theSerial As XmlSerializer = Nothing

			Try
				If Len(theFile) <= 0 Then Exit Function
				theSerial = New XmlSerializer(GetType(SerialTreeXml.DataTree))
				If theSerial Is Nothing Then Exit Function

				theWriter = New IO.FileStream(theFile, IO.FileMode.Create)
				If theWriter Is Nothing Then Exit Function

				xmlFlow = New XmlTextWriter(theWriter, Nothing)
				If xmlFlow Is Nothing Then Exit Function

				xmlFlow.Formatting = Formatting.Indented
				If Len(aComment) > 0 Then xmlFlow.WriteComment(aComment)

				theSerial.Serialize(xmlFlow, theTree)
				returnValue = True
			Catch ex As Exception
				addError($"{InfoLabel}- unable to save serial tree data in file: {theFile}|{ex.Message}", False, False)
			Finally
				If xmlFlow IsNot Nothing Then xmlFlow.Close()
				If theWriter IsNot Nothing Then theWriter.Close()

				xmlFlow = Nothing
				theWriter = Nothing
				theSerial = Nothing
			End Try
			Return returnValue
		End Function
	End Class
	'-------------------------------------------------------
End Module
