Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports LibraryGlobal
Imports Xunit

' LibraryGlobal's data and tree helpers: each file is written by the library and read back.
Partial Public Class LibraryCallsTests

#Region "Data"

    <Fact>
    Public Sub CsvWrittenIsReadBack()
        Dim table As New DataTable()
        table.Columns.Add("Account") : table.Columns.Add("Hours")
        table.Rows.Add("Café Ünïon", "7.5") : table.Rows.Add("Second", "2") : table.Rows.Add(DBNull.Value, "3")
        Assert.True(New CSVdataMgt.CSV(TempFile("accounts.csv"), True).Write(table))
        Assert.Equal("Account;Hours", File.ReadLines(TempFile("accounts.csv")).First())

        Dim back As DataTable = New CSVdataMgt.CSV(TempFile("accounts.csv"), True).Read()
        Assert.Equal({"Account", "Hours"}, back.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        Assert.Equal({"Café Ünïon", "7.5", "Second", "2", "", "3"}, back.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray).Select(Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub TopTenKeepsTheHighestValuesFromTheHighestDown()
        Dim top As New Collection()
        For v As Integer = 1 To 12
            Assert.True(ListMgnt.TopTenCollByLng(top, "doc" & v & "]|[" & v, 1))
        Next
        Assert.Equal(Enumerable.Range(3, 10).Reverse().Select(Function(v) "doc" & v & "]|[" & v), top.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub CsvWithoutHeaderNamesItsColumns()
        Dim back As DataTable = New CSVdataMgt.CSV(TempFile("plain.csv", "a;b;c" & vbCrLf & "d;e;f" & vbCrLf)).Read()
        Assert.Equal({"Col. 0", "Col. 1", "Col. 2"}, back.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        Assert.Equal(2, back.Rows.Count)
        Assert.Equal({"Café Zoë", "Besançon"}, New CSVdataMgt.CSV(TempFile("utf8.csv", "Café Zoë;Besançon")).Read().Rows(0).ItemArray)
        Assert.Null(New CSVdataMgt.CSV(TempFile("missing.csv")).Read())
    End Sub

    <Fact>
    Public Sub DataTableSavedToXmlIsLoadedBack()
        Dim table As New DataTable("Hours")
        table.Columns.Add("Day") : table.Columns.Add("Value", GetType(Integer))
        table.Rows.Add("Monday", 8) : table.Rows.Add("Tuesday", DBNull.Value)

        Dim xml As New XmlDataMgnt.XmlMgnt(TempFile("table.xml"), False)
        Dim main As Xml.XmlNode = xml.GetNode("/Root")
        Assert.True(TableMgnt.PushDataTableToXml(xml, main, "/Root", table))
        Assert.True(xml.SaveIt(True))

        Dim back As DataTable = Nothing
        Assert.True(TableMgnt.SetDataTableFromXmlNode(New XmlDataMgnt.XmlMgnt(TempFile("table.xml"), True).GetNode("/Root"), back))
        Assert.Equal("Hours", back.TableName)
        Assert.Equal({"Day", "Value"}, back.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        ' Every value comes back as text; a null as an empty one.
        Assert.Equal({"Monday", "8", "Tuesday", ""}, back.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray).Select(Function(v) v.ToString()))
        Assert.False(TableMgnt.SetDataTableFromXmlNode(main, back, "Missing"))
        Assert.Null(back)
    End Sub

    <Fact>
    Public Sub DictionarySavedToXmlIsLoadedBack()
        Dim serial As New ListMgnt.SerialDictionaryXml()
        Dim list As New Dictionary(Of String, Object) From {{"name", "Ann"}, {"hours", 37}, {"rate", 1.5D}, {"start", New Date(2024, 3, 1)}}
        Assert.True(serial.serialDictionaryToXmlFile(list, TempFile("list.xml")))

        Dim back As New Dictionary(Of String, Object)
        Assert.True(serial.unserialDictionaryFromXmlFile(back, TempFile("list.xml")))
        Assert.Equal(list, back)
        Assert.False(serial.unserialDictionaryFromXmlFile(back, TempFile("missing.xml")))
    End Sub

    Private Shared Function SampleTree() As TreeView
        Dim tree As New TreeView()
        Dim root As TreeNode = tree.Nodes.Add("root", "Projects")
        root.Tag = "P"
        root.Nodes.Add("alpha", "Alpha").Nodes.Add("gamma", "Gamma")
        root.Nodes.Add("beta", "Beta")
        tree.Nodes.Add("other", "Other")
        Return tree
    End Function

    Private Shared Function Shape(nodes As TreeNodeCollection) As String
        Return String.Join(",", nodes.Cast(Of TreeNode)().Select(Function(n) $"{n.Name}:{n.Text}:{n.Tag}({Shape(n.Nodes)})"))
    End Function

    <Fact>
    Public Sub TreeSavedToXmlIsLoadedBack()
        Dim serial As New TreeViewXmlMgnt.SerialTreeXml()
        Dim tree As TreeView = SampleTree()
        Assert.True(serial.SerialTreeToXmlFile(tree, TempFile("tree.xml"), "saved tree"))

        Dim back As New TreeView()
        Assert.True(serial.unserialTreeFromXmlFile(back, TempFile("tree.xml")))
        Assert.Equal(Shape(tree.Nodes), Shape(back.Nodes))

        Dim data As TreeViewXmlMgnt.SerialTreeXml.DataTree = Nothing
        Assert.True(serial.unserialTreeFromXmlFile(data, TempFile("tree.xml")))
        Assert.True(serial.SerialTreeToXmlFile(data, TempFile("tree2.xml")))
        Dim again As New TreeView()
        Assert.True(serial.unserialTreeFromXmlFile(again, TempFile("tree2.xml")))
        Assert.Equal(Shape(tree.Nodes), Shape(again.Nodes))
    End Sub

    ' Plain gzip both ways: what the library writes is smaller and any gzip reads it, and the other way round.
    <Fact>
    Public Sub CompressionIsPlainGzip()
        Dim original As Byte() = Text.Encoding.UTF8.GetBytes(String.Concat(Enumerable.Repeat("activity;hours;" & vbCrLf, 500)))
        File.WriteAllBytes(TempFile("in.bin"), original)
        Assert.True(FileMgnt.CompressFile(TempFile("in.bin"), TempFile("lib.gz")))
        Assert.True(New FileInfo(TempFile("lib.gz")).Length < original.Length)
        Using gz As New GZipStream(File.OpenRead(TempFile("lib.gz")), CompressionMode.Decompress), ms As New MemoryStream()
            gz.CopyTo(ms)
            Assert.Equal(original, ms.ToArray())
        End Using

        Using fs As FileStream = File.Create(TempFile("other.gz")), gz As New GZipStream(fs, CompressionMode.Compress)
            gz.Write(original, 0, original.Length)
        End Using
        Assert.True(FileMgnt.UncompressFile(TempFile("other.gz"), TempFile("other.bin")))
        Assert.Equal(original, File.ReadAllBytes(TempFile("other.bin")))
        Assert.False(FileMgnt.UncompressFile(TempFile("missing.gz"), TempFile("none.bin")))
    End Sub

    <Fact>
    Public Sub Base64OfAFileIsWrittenAndReadBack()
        Dim bytes As Byte() = {0, 1, 2, 250, 251, 252, 65}
        File.WriteAllBytes(TempFile("image.bin"), bytes)
        Dim b64 As String = FileMgnt.GetBase64FileContent(TempFile("image.bin"))
        Assert.Equal(Convert.ToBase64String(bytes), b64)
        Assert.True(FileMgnt.WriteBase64ToFile(b64, TempFile("image.b64")))
        Assert.Equal(bytes, Convert.FromBase64String(FileMgnt.GetTextFileContent(TempFile("image.b64"))))
        Assert.False(FileMgnt.WriteBase64ToFile("", TempFile("empty.b64")))
        Assert.Null(FileMgnt.GetBase64FileContent(TempFile("missing.bin")))
    End Sub

    <Fact>
    Public Sub ThreadManagerRunsEveryQueuedJob()
        Dim done As Integer = 0
        Dim manager As ThreadManager = ThreadManager.GetInstance()
        For i As Integer = 1 To 10
            manager.Add(Sub()
                            Threading.Thread.Sleep(20)
                            Threading.Interlocked.Increment(done)
                        End Sub, True)
        Next
        manager.Start()
        Dim waited As Integer = 0
        Do While Threading.Volatile.Read(done) < 10 AndAlso waited < 10000
            Threading.Thread.Sleep(20) : waited += 20
        Loop
        Assert.Equal(10, done)
        Assert.False(manager.HaveTask)
    End Sub

#End Region

#Region "Tree helpers"

    ' The search dialog: the user confirms the text, the matching node anywhere in the tree is returned.
    <Fact>
    Public Sub SearchNodeDialogFindsTheNode()
        Dim tree As TreeView = SampleTree()
        Using Answers(Sub(d) Find(Of Button)(d, "OK_Button").PerformClick())
            Assert.Same(tree.Nodes(0).Nodes(0).Nodes(0), TreeMgnt.SearchNodeDialog(tree.Nodes(0), "gamma"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchNodeDialogListModeKeepsAnEarlierMatch()
        Dim tree As TreeView = SampleTree()
        ' Alpha matches; Beta, searched after it, has no match below.
        tree.Nodes(0).Nodes("beta").Nodes.Add("Delta")
        Using Answers(Sub(d)
                          Find(Of CheckBox)(d, "CheckOptionList").Checked = True
                          Find(Of Button)(d, "OK_Button").PerformClick()
                      End Sub)
            Assert.Same(tree.Nodes(0).Nodes("alpha"), TreeMgnt.SearchNodeDialog(tree.Nodes(0), "ALPHA"))
        End Using

        Using Answers(Sub(d) Find(Of Button)(d, "Cancel_Button").PerformClick())
            Assert.Null(TreeMgnt.SearchNodeDialog(tree.Nodes(0), "alpha"))
        End Using
    End Sub

    <Fact>
    Public Sub ExploreTheDirListsFilesAndFolders()
        Dim dir As String = Path.Combine(tmp, "explored")
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        File.WriteAllText(Path.Combine(dir, "a.txt"), "a")
        File.WriteAllText(Path.Combine(dir, "sub", "b.txt"), "b")
        Dim root As New TreeNode("root")
        Assert.True(TreeMgnt.ExploreTheDir(dir, root))
        Dim texts = root.Nodes.Cast(Of TreeNode)().ToDictionary(Function(n) n.Text)
        Assert.Equal({"a.txt", "sub"}, texts.Keys.OrderBy(Function(k) k))
        Assert.Equal("b.txt", texts("sub").Nodes(0).Text)
        Assert.Equal(1, texts("sub").Nodes.Count)
    End Sub

    ' Each file is ranked by its own size; its extension keeps the count and the sum.
    <Fact>
    Public Sub DirectoryInfoRanksEachFileByItsOwnSize()
        Dim dir As String = Path.Combine(tmp, "sized")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "a.txt"), "abc")
        File.WriteAllText(Path.Combine(dir, "b.txt"), "abcde")
        TreeMgnt.topFileBySize = New Collection()
        TreeMgnt.topTypeBySize.Clear()
        Assert.True(TreeMgnt.ExploreTheDirGetInfo(dir, New TreeNode("root")))
        Dim ranked = TreeMgnt.topFileBySize.Cast(Of String)().Select(Function(s) s.Split({"]|["}, StringSplitOptions.None)).Where(Function(f) f(0) <> "")
        Assert.Equal({"a.txt=3", "b.txt=5"}, ranked.Select(Function(f) Path.GetFileName(f(0)) & "=" & f(2)).OrderBy(Function(s) s))
        Assert.Equal(".txt]|[2]|[8", TreeMgnt.topTypeBySize(".txt"))
    End Sub

    ' The recursive searches look below every node: a same label at the same place under another
    ' parent is a duplicate, and a tag is found below an untagged node.
    <Fact>
    Public Sub RecursiveSearchesReachEveryLevel()
        Dim root As TreeNode = SampleTree().Nodes(0)
        Dim alpha As TreeNode = root.Nodes("alpha")
        Assert.False(TreeMgnt.SearchNodeChild("Alpha", root, alpha, True))
        root.Nodes("beta").Nodes.Add("Alpha")
        Assert.True(TreeMgnt.SearchNodeChild("Alpha", root, alpha, True))
        alpha.Nodes("gamma").Tag = "G"
        Assert.Same(alpha.Nodes("gamma"), TreeMgnt.SearchNodeChildTag("g", root, True))
    End Sub

    ' The program's database file: a collapsed node stays collapsed and a node's font comes back.
    <Fact>
    Public Sub TreeFileKeepsExpandedStatesAndNodeFonts()
        Dim tree As TreeView = SampleTree()
        tree.Nodes(0).Tag = New Version(1, 2)
        tree.Nodes(0).Expand()
        tree.Nodes(0).Nodes(0).NodeFont = New Drawing.Font(Drawing.FontFamily.GenericSansSerif, 13)
        Assert.True(New TreeViewXmlMgnt.TreeXmlMgnt(TempFile("nodes.xml"), tree).SaveUnderFile())
        Dim back As New TreeView()
        Dim loader As New TreeViewXmlMgnt.TreeXmlMgnt(back)
        Assert.True(loader.SetFile(TempFile("nodes.xml"), True))
        Assert.True(loader.LoadDataToTree())
        Assert.True(back.Nodes(0).IsExpanded)
        Assert.Equal("1.2", back.Nodes(0).Tag)
        Assert.False(back.Nodes(0).Nodes(0).IsExpanded)
        Assert.Equal(13.0F, back.Nodes(0).Nodes(0).NodeFont.Size)
    End Sub

    ' A node dragged over its own child is refused at every drag-over.
    <Fact>
    Public Sub DraggedNodeIsRefusedOverItsOwnChild()
        Using form As New Form()
            Dim tree As TreeView = SampleTree()
            form.Controls.Add(tree)
            form.Show()
            tree.ExpandAll()
            Dim alpha As TreeNode = tree.Nodes(0).Nodes(0)
            Dim overGamma As Drawing.Point = tree.PointToScreen(alpha.Nodes(0).Bounds.Location + New Drawing.Size(2, 2))
            For Each pass In {1, 2}
                Dim e As New DragEventArgs(New DataObject(alpha), 0, overGamma.X, overGamma.Y, DragDropEffects.Move, DragDropEffects.Move)
                Assert.False(TreeMgnt.TreeNodeDragOver(CObj(tree), e))
                Assert.Equal(DragDropEffects.None, e.Effect)
            Next
        End Using
    End Sub

    ' Children with the same label, or a label with spaces around it, are all kept by the sort.
    <Fact>
    Public Sub SortKeepsEveryChild()
        Dim root As New TreeNode("root")
        Dim labels As String() = {"b", " c ", "a", "b"}
        For Each label In labels
            root.Nodes.Add(label)
        Next
        Assert.True(TreeMgnt.SortRootNode(root))
        Array.Sort(labels)
        Assert.Equal(labels, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub TreeViewSavedToFileIsLoadedBack()
        Dim tree As TreeView = SampleTree()
        Assert.True(TreeMgnt.serialTreeViewToFile(tree, TempFile("tree.bin")))
        Dim back As New TreeView()
        back.Nodes.Add("stale")
        Assert.True(TreeMgnt.unserialTreeViewFromFile(back, TempFile("tree.bin")))
        ' Mono's TreeNode serialization keeps text and tag but drops names and children.
        Assert.Equal({"Projects:P", "Other:"}, back.Nodes.Cast(Of TreeNode)().Select(Function(n) $"{n.Text}:{n.Tag}"))
        Assert.False(TreeMgnt.unserialTreeViewFromFile(back, TempFile("missing.bin")))
    End Sub

#End Region

End Class
