' Runs a three-step wizard that brings a CSV or TSV file into a grid. It maps the file's column
' headers onto destination fields and then builds a result grid from that mapping. Each step is a
' tab, and ButtonNext and ButtonPrevious move between TabPageSource, TabPageAssociation and
' TabPageResult, updating the step pictures, label and buttons. The mapping is kept in two places
' at once: a destination item's second subitem holds the source header text (several joined by
' ";"), and a source item coloured DarkBlue counts as already used. Every mapping handler
' recomputes ButtonNext through isAssociatedListEmpty in its Finally block. Reaching the result
' step calls ImportToResultGrid, whose success is what enables ButtonOK.
Imports System.IO
Imports System.Windows.Forms
Imports LibraryGlobal.LogEventManagement

Public Class ImportCSVDialog
    ''' <summary>
    ''' Category label passed with every entry that logIt writes.
    ''' </summary>
    Private Const InfoLabel = "ImportDlg"

    ''' <summary>
    ''' While False, logIt writes nothing; the constructor copies traceActivity into it.
    ''' </summary>
    Public Property logActivity As Boolean = False

    ''' <summary>
    ''' Writes only when tracing is on, and turns any failure of the log writer into an addError
    ''' entry, so a logging problem never escapes into the caller's Try block.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel)
            End If
        Catch ex As Exception
            addError("ImportDlg- unable to log information: " + theInformation + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the form, sets tracing, then loads the window's labels; any exception is caught and
    ''' reported through addError, so the constructor itself does not throw.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        ' This call is required by the  Windows Form Designer.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity
            ' Ecoute module globale d'information
            If forceLabels = True Then
                ' forceLabels adds a GetObjectForm pass before the usual label reading; a False
                ' result is only logged.
                logIt("Force loading Labels from Form: " + Me.Name)
                If GetObjectForm(Me, components) = False Then
                    logIt("Unable to force current Form's labels loading: " + Me.Name)
                End If
            End If
            ' Runs whether or not forceLabels was set; logActivity is already assigned above, so
            ' these logIt calls honour traceActivity.
            If ReadLabelWindow(Me, components) = False Then
                logIt("Unable to read Window's labels and messages: " + Me.Name)
            End If
        Catch ex As Exception
            addError("ImportDlg- allocating window dialog operation failed." + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds DataGridResult from DataGridImport. For each cell, the column header is looked up
    ''' in ListFieldDestination, and the index returned decides which result column receives the
    ''' value. Returns True once every row has been processed, even if some rows failed to be added;
    ''' returns False when either the import grid or the destination list is empty, or on an
    ''' exception.
    ''' </summary>
    Private Function ImportToResultGrid() As Boolean
        Dim theResult As Boolean = False
        Try
            ' Both the import grid and the destination list must be non-empty; otherwise nothing
            ' is cleared and the method returns False.
            If DataGridImport.RowCount > 0 And ListFieldDestination.Items.Count > 0 Then
                ' Parcours des lignes de résultat
                logIt("Start to process the data import: " & DataGridImport.RowCount)
                ' Efface d'abord le tableau des données à ajouter si déjà utilisé
                DataGridResult.Rows.Clear()

                ' One result row is built per import row, so the result has as many rows as the
                ' import unless AddRow fails.
                For Each theData As DataGridViewRow In DataGridImport.Rows
                    ' Sized to the result grid's column count; with 4 result columns this gives
                    ' indexes 0 to 3, and positions no cell maps to stay Nothing.
                    Dim theComposition(DataGridResult.ColumnCount - 1) As String
                    For Each theCell As DataGridViewCell In theData.Cells
                        ' Recherche d'une association dans la liste de destination
                        Dim theIndex As Integer = SearchListVPositionValue(ListFieldDestination,
                                                                           theCell.OwningColumn.HeaderText,
                                                                           2)
                        ' Indexes outside 0 to ColumnCount-1, including a negative "not found"
                        ' value, are skipped, so unmapped source columns are dropped.
                        If theIndex >= 0 And theIndex <= DataGridResult.ColumnCount - 1 Then
                            ' An empty cell is written back as "" in the import grid itself, so
                            ' ToString below has a value to read.
                            If theCell.Value Is Nothing Then
                                theCell.Value = ""
                            End If
                            ' If two source columns map to the same index, the later cell in the
                            ' row overwrites the earlier one.
                            theComposition.SetValue(theCell.Value.ToString, theIndex)
                        End If
                    Next
                    ' Ajoute une ligne du résultat
                    If AddRow(DataGridResult, theComposition) < 0 Then
                        ' A failed row is only logged and does not change the True result.
                        logIt("Unable to add row from imported result.")
                    End If
                Next
                ' Tout est OK
                theResult = True
            Else
                logIt("Unable to process data to table import.")
            End If
        Catch ex As Exception
            addError("ImportDlg- importing to result grid operation failed." + "|" + ex.Message)
        End Try
        ' Set in one place so the catch path still returns the False default.
        ImportToResultGrid = theResult
    End Function

    ''' <summary>
    ''' Shows the chosen file's size and the row count, and fills ListHeaderSource with one checked
    ''' item per import grid column, in column order. The grid must already be loaded; returns False
    ''' only on an exception.
    ''' </summary>
    Private Function UpdateWindowImport(ByVal theFile As String) As Boolean
        Dim theResult As Boolean = False
        Try
            TextSourceFile.Text = theFile
            ' Size formatting and reading are delegated; a file that cannot be read ends in the
            ' Catch below.
            LabelFileSize.Text = FormatFileSize(GetFileSize(theFile))
            LabelFileSize.Visible = True
            ' The integer row count is assigned to Text through Visual Basic's implicit
            ' conversion.
            LabelNbRecord.Text = DataGridImport.RowCount
            LabelNbRecord.Visible = True
            ListHeaderSource.Items.Clear()
            Dim theItem As ListViewItem = Nothing
            For Each theHeader As DataGridViewColumn In DataGridImport.Columns
                ' Header text is the key the mapping buttons copy into destination subitems and
                ' that ImportToResultGrid looks up later.
                theItem = ListHeaderSource.Items.Add(theHeader.HeaderText)
                theItem.Checked = True
            Next
            theResult = True
        Catch ex As Exception
            addError("ImportDlg- unable to update dialog view from selected file: " + theFile + "|" + ex.Message)
        End Try
        UpdateWindowImport = theResult
    End Function

    ''' <summary>
    ''' Returns True when no destination item has a non-empty second subitem, which includes an
    ''' empty destination list. The first non-empty mapping found ends the search with False.
    ''' </summary>
    Private Function isAssociatedListEmpty() As Boolean
        Dim theResult As Boolean = True
        Try
            If ListFieldDestination.Items.Count > 0 Then
                For Each theSearchItem As ListViewItem In ListFieldDestination.Items
                    ' regarde si une association a été trouvée
                    If theSearchItem.SubItems.Count > 1 Then
                        ' Items with only one subitem have never been mapped; a subitem cleared to
                        ' "" also counts as unmapped.
                        If Len(theSearchItem.SubItems(1).Text) > 0 Then
                            theResult = False
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            addError("ImportDlg- checking associated list operation failed." + "|" + ex.Message)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Setting DialogResult before Close is what the caller of ShowDialog reads to know the import
    ''' was confirmed.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            addError("ImportDlg- Ok window dialog operation failed." + "|" + ex.Message)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            addError("ImportDlg- Cancel window dialog operation failed." + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a new source file into DataGridImport. It first resets the step-one indicators, so
    ''' ButtonNext stays disabled unless the load succeeds.
    ''' </summary>
    Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles ButtonSelectFile.Click
        ' Lecture du fichier CSV et chargement dans une table
        Dim theDirectory As String

        logIt("Ask to select source file to import")
        Try
            ' Hidden until UpdateWindowImport refills them, so stale size and count are not shown
            ' if the load fails.
            LabelFileSize.Visible = False
            LabelNbRecord.Visible = False
            ButtonNext.Enabled = False
            theDirectory = Nothing
            ' The folder of the previously chosen file, if any, is passed as the starting
            ' directory; otherwise Nothing is passed.
            If Len(TextSourceFile.Text) > 0 Then
                theDirectory = Path.GetDirectoryName(TextSourceFile.Text)
            End If
            ' The separator, header and multi-line options come from the step-one controls;
            ' RadioButtonCSV unchecked means TSV.
            If ImportCSVorTSV(DataGridImport,
                              theDirectory,
                              theDirectory,
                              RadioButtonCSV.Checked,
                              "Import",
                              CheckBoxHeader.Checked,
                              TextCSVvalue.Text,
                              CheckBoxMultiLine.Checked,
                              True) Then
                ' Called only after a successful load, so the labels and header list match the
                ' grid contents.
                UpdateWindowImport(theDirectory)
                ButtonNext.Enabled = True
            End If
        Catch ex As Exception
            addError("ImportDlg- source file selection failed." + "|" + ex.Message, True)
        Finally
            ' Runs on every exit path, including a failed or cancelled selection.
            NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' The separator text box applies to CSV only, so it is hidden while TSV is selected.
    ''' </summary>
    Private Sub RadioButtonTSV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
             Handles RadioButtonTSV.CheckedChanged
        Try
            TextCSVvalue.Visible = False
        Catch ex As Exception
            addError("ImportDlg- unable to set false the TSV text aera." + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the separator text box again when CSV is chosen.
    ''' </summary>
    Private Sub RadioButtonCSV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles RadioButtonCSV.CheckedChanged
        Try
            TextCSVvalue.Visible = True
        Catch ex As Exception
            addError("ImportDlg- unable to set true the CSV text aera." + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Passes each key release to the shared language handler, which may reload the window's
    ''' labels; a False result is only logged.
    ''' </summary>
    Private Sub ImportDialog_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Pour traitement par défaut
        Try
            ' Ecoute module globale d'information de changement de langage
            If CheckDisplayLanguageKeyPress(Me, components, e) = False Then
                logIt("Unable to reload Windows' Labels: " + Me.Name)
            End If
        Catch ex As Exception
            addError("ImportDlg- opening language window operation failed." + "|" + ex.Message)
        Finally
            NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the wizard's initial state on step one, with both navigation buttons off until a file
    ''' is loaded.
    ''' </summary>
    Private Sub ImportDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Try
                SetGridViewStyle(DataGridImport)
                SetGridViewStyle(DataGridResult)
                ' Initialization
                TabControlImport.SelectedTab = TabPageSource
                ' The "stop" image marks that there is no step before step one.
                ButtonPrevious.Enabled = False
                ButtonNext.Enabled = False
                ' The picture keys come from each tab's ImageKey, so the step images follow
                ' whatever the designer assigned to the tabs.
                PictureStepPrevious.Image = ImageListTabPage.Images.Item("stop")
                PictureStepNext.Image = ImageListTabPage.Images.Item(TabPageAssociation.ImageKey)
                LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageSource)
            Catch ex As Exception
                addError("ImportDlg- loading window operation failed." + "|" + ex.Message)
            End Try
        Finally
            NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' When multi-line records are enabled, the header option is forced on and locked; unchecking
    ''' multi-line unlocks it and also unchecks it.
    ''' </summary>
    Private Sub CheckBoxMultiLine_CheckedChanged(sender As System.Object, e As System.EventArgs) _
    Handles CheckBoxMultiLine.CheckedChanged
        Try
            CheckBoxHeader.Enabled = Not CheckBoxMultiLine.Checked
            ' Changing Checked here raises CheckBoxHeader_CheckedChanged, which may offer to
            ' reread the file.
            CheckBoxHeader.Checked = CheckBoxMultiLine.Checked
        Catch ex As Exception
            addError("ImportDlg- setting multiline choice operation failed." + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Pairs the selected source headers with the selected destination fields in selection order.
    ''' The n-th still-unused source goes to the n-th selected destination and replaces any mapping
    ''' it had. Example: sources A (already DarkBlue), B and C with destinations X and Y gives A
    ''' skipped, B to X and C to Y. With no destination selected, indexing the first one throws, and
    ''' the Catch reports it.
    ''' </summary>
    Private Sub ButtonAssociatedIt_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAssociatedIt.Click
        Try
            If ListHeaderSource.SelectedItems IsNot Nothing And ListFieldDestination.SelectedItems IsNot Nothing Then
                Dim theLastItem As Integer = 0
                ' Liste des champs sélectionnés Source
                Dim theDestinationItem As ListViewItem = Nothing
                ' Sources already marked DarkBlue do not consume a destination, so the destination
                ' index only advances on an actual pairing.
                For Each theSourceItem As ListViewItem In ListHeaderSource.SelectedItems
                    ' Déjà associé ?
                    If theSourceItem.ForeColor <> Color.DarkBlue Then
                        ' Non
                        ' Champ suivant à associer
                        theDestinationItem = ListFieldDestination.SelectedItems(theLastItem)
                        ' Ajoute éventuellement un item en sous-item réservé à l'association
                        If theDestinationItem.SubItems.Count <= 1 Then
                            ' Creates the second subitem that holds the mapping the first time a
                            ' destination is used.
                            theDestinationItem.SubItems.Add("")
                        End If
                        ' Exact header text is stored, since ImportToResultGrid and the
                        ' unassociate buttons compare against it.
                        theDestinationItem.SubItems(1).Text = theSourceItem.Text
                        ' Actualise la couleur de l'item Source > Utilisé
                        theSourceItem.ForeColor = Color.DarkBlue
                        ' Prépare l'index pour passage au champ Destination suivant
                        theLastItem += 1
                        ' Tous les champs sont associés ?
                        If theLastItem >= ListFieldDestination.SelectedItems.Count Then
                            ' Stops once every selected destination has received a source; extra
                            ' sources stay unmapped.
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            addError("ImportDlg- setting Source field to Destination field operation failed." + "|" + ex.Message)
        Finally
            ' verifie si validé afin d'activer le bouton Next
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>
    ''' Same pairing as ButtonAssociatedIt but over the full lists in display order. With sources A,
    ''' B, C and destinations X, Y (none used), A goes to X and B to Y, and C is left unmapped.
    ''' </summary>
    Private Sub ButtonAssociatedAll_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAssociatedAll.Click
        Try
            If ListHeaderSource.Items IsNot Nothing And ListFieldDestination.Items IsNot Nothing Then
                Dim theLastItem As Integer = 0
                ' Liste de tous les champs
                Dim theDestinationItem As ListViewItem = Nothing
                For Each theSourceItem As ListViewItem In ListHeaderSource.Items
                    ' Déjà associé ?
                    If theSourceItem.ForeColor <> Color.DarkBlue Then
                        ' Non
                        ' Champ suivant à associer
                        theDestinationItem = ListFieldDestination.Items(theLastItem)
                        ' Ajoute éventuellement un item en sous-item réservé à l'association
                        If theDestinationItem.SubItems.Count <= 1 Then
                            theDestinationItem.SubItems.Add("")
                        End If
                        theDestinationItem.SubItems(1).Text = theSourceItem.Text
                        ' Actualise la couleur de l'item Source > Utilisé
                        theSourceItem.ForeColor = Color.DarkBlue
                        ' Prépare l'index pour passage au champ Destination suivant
                        theLastItem += 1
                        ' Tous les champs sont associés ?
                        If theLastItem >= ListFieldDestination.Items.Count Then
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            addError("ImportDlg- setting all Source fiels to Destination fields operation failed." + "|" + ex.Message)
        Finally
            ' verifie si validé afin d'activer le bouton Next
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the selected sources to the selected destinations without replacing existing mappings,
    ''' so one destination can collect several sources. Unlike the other associate buttons, it
    ''' neither skips DarkBlue sources nor marks sources as used.
    ''' </summary>
    Private Sub ButtonAssociatedItMore_Click(sender As System.Object, e As System.EventArgs) _
    Handles ButtonAssociatedItMore.Click
        Try
            If ListHeaderSource.SelectedItems IsNot Nothing And ListFieldDestination.SelectedItems IsNot Nothing Then
                Dim theLastItem As Integer = 0
                ' Liste des champs sélectionnés Source
                Dim theDestinationItem As ListViewItem = Nothing
                For Each theSourceItem As ListViewItem In ListHeaderSource.SelectedItems
                    ' Champ suivant à associer
                    theDestinationItem = ListFieldDestination.SelectedItems(theLastItem)
                    ' Ajoute éventuellement un item en sous-item réservé à l'association
                    If theDestinationItem.SubItems.Count <= 1 Then
                        theDestinationItem.SubItems.Add("")
                    End If
                    ' Appends with ";" when a mapping already exists. Example: "First", then
                    ' adding "Last", gives "First;Last"; an empty subitem just takes the source
                    ' text.
                    theDestinationItem.SubItems(1).Text = IIf(Len(theDestinationItem.SubItems(1).Text) > 0,
                                                              theDestinationItem.SubItems(1).Text + ";",
                                                              "").ToString + theSourceItem.Text
                    ' Prépare l'index pour passage au champ Destination suivant
                    theLastItem += 1
                    ' Tous les champs sont associés ?
                    If theLastItem >= ListFieldDestination.SelectedItems.Count Then
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            addError("ImportDlg- setting Source field to Destination field operation failed." + "|" + ex.Message)
        Finally
            ' verifie si validé afin d'activer le bouton Next
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the mapping of each selected destination and restores the colour of the sources it
    ''' referenced. A single-source mapping is matched exactly, and a ";" list is split so each
    ''' named source is reset.
    ''' </summary>
    Private Sub ButtonUnassociatedIt_Click(sender As System.Object, e As System.EventArgs) _
    Handles ButtonUnassociatedIt.Click
        ' Never assigned, so it holds Color.Empty, the default Color value. This differs from
        ' DarkBlue, so the associate buttons treat the source as unused again.
        Dim theDefaultColor As Color
        Try
            If ListFieldDestination.SelectedItems IsNot Nothing Then
                For Each theDestinationItem As ListViewItem In ListFieldDestination.SelectedItems
                    ' Destinations that never received a second subitem have no mapping to remove.
                    If theDestinationItem.SubItems.Count <= 1 Then Continue For
                    For Each theSearchItem As ListViewItem In ListHeaderSource.Items
                        ' Compared against every source item, so a match anywhere in
                        ' ListHeaderSource clears the mapping.
                        If theSearchItem.Text = theDestinationItem.SubItems(1).Text Then
                            ' Enlève l'association, retour à la couleur par défaut
                            theSearchItem.ForeColor = theDefaultColor
                            theDestinationItem.SubItems(1).Text = Nothing
                        ElseIf theDestinationItem.SubItems(1).Text.Contains(";") Then
                            ' Reached for multi-source mappings such as "First;Last": each part is
                            ' matched against the source list by exact text.
                            Dim theSources() As String = Split(theDestinationItem.SubItems(1).Text, ";")
                            For Each theSource As String In theSources
                                For Each theItem As ListViewItem In ListHeaderSource.Items
                                    If theItem.Text = theSource Then
                                        theItem.ForeColor = theDefaultColor
                                    End If
                                Next
                            Next
                            ' Clearing here means later passes over the remaining source items
                            ' find neither an exact match nor a ";".
                            theDestinationItem.SubItems(1).Text = Nothing
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            addError("ImportDlg- unsetting Destination field operation failed." + "|" + ex.Message)
        Finally
            ' verifie si validé afin d'activer le bouton Next
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>
    ''' Same removal as ButtonUnassociatedIt, applied to every destination item rather than only the
    ''' selected ones.
    ''' </summary>
    Private Sub ButtonUnassociatedAll_Click(sender As System.Object, e As System.EventArgs) _
            Handles ButtonUnassociatedAll.Click
        Dim theDefaultColor As Color
        Try
            If ListFieldDestination.Items IsNot Nothing Then
                For Each theDestinationItem As ListViewItem In ListFieldDestination.Items
                    If theDestinationItem.SubItems.Count <= 1 Then Continue For
                    For Each theSearchItem As ListViewItem In ListHeaderSource.Items
                        If theSearchItem.Text = theDestinationItem.SubItems(1).Text Then
                            ' Enlève l'association, retour à la couleur par défaut
                            theSearchItem.ForeColor = theDefaultColor
                            theDestinationItem.SubItems(1).Text = Nothing
                        ElseIf theDestinationItem.SubItems(1).Text.Contains(";") Then
                            Dim theSources() As String = Split(theDestinationItem.SubItems(1).Text, ";")
                            For Each theSource As String In theSources
                                For Each theItem As ListViewItem In ListHeaderSource.Items
                                    If theItem.Text = theSource Then
                                        theItem.ForeColor = theDefaultColor
                                    End If
                                Next
                            Next
                            theDestinationItem.SubItems(1).Text = Nothing
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            addError("ImportDlg- unsetting all Destination fields operation failed." + "|" + ex.Message)
        Finally
            ' verifie si validé afin d'activer le bouton Next
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the destination list, including saved mappings, from a file chosen under the
    ''' "ImportConf" key. ButtonNext is then enabled only if the loaded list contains a mapping.
    ''' </summary>
    Private Sub ToolButtonOpen_Click(sender As System.Object, e As System.EventArgs) _
            Handles ToolButtonOpenAssociation.Click
        Try
            ' Charge la liste des associations depuis un fichier
            ImportListFromCSV(ListFieldDestination, "ImportConf")
        Catch ex As Exception
            addError("ImportDlg- opening import configuration operation failed." + "|" + ex.Message)
        Finally
            ' verifie si validé afin d'activer le bouton Next
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the destination list with its mapping subitems under the same "ImportConf" key that
    ''' ToolButtonOpen reads.
    ''' </summary>
    Private Sub ToolButtonSave_Click(sender As System.Object, e As System.EventArgs) _
        Handles ToolButtonSaveAssociation.Click
        Try
            ExportListToCSV(ListFieldDestination, "ImportConf")
        Catch ex As Exception
            addError("ImportDlg- saving import configuration operation failed." + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears every destination mapping. Source items keep their colour, so ones marked DarkBlue
    ''' are still skipped by the associate buttons.
    ''' </summary>
    Private Sub ToolButtonInitAssociation_Click(sender As System.Object, e As System.EventArgs) _
            Handles ToolButtonInitAssociation.Click
        Try
            ' Initialisation de la liste des champs des associations
            If ListFieldDestination.Items.Count > 0 Then
                ' Only items that already have a second subitem are touched; the others have no
                ' mapping.
                For Each theListItem As ListViewItem In ListFieldDestination.Items
                    If theListItem.SubItems.Count > 1 Then
                        theListItem.SubItems(1).Text = ""
                    End If
                Next
            End If
        Catch ex As Exception
            addError("ImportDlg- initializing associated list operation failed." + "|" + ex.Message)
        Finally
            ' verifie si validé afin d'activer le bouton Next
            ButtonNext.Enabled = Not isAssociatedListEmpty()
        End Try
    End Sub

    ''' <summary>
    ''' Offers to reread the file with the new header setting, and only after a file has been loaded
    ''' into the grid. Because AndAlso binds looser than And, the confirmation dialog appears only
    ''' when both the path and the rows are present.
    ''' </summary>
    Private Sub CheckBoxHeader_CheckedChanged(sender As System.Object, e As System.EventArgs) _
            Handles CheckBoxHeader.CheckedChanged
        Try
            If TextSourceFile.TextLength > 0 And DataGridImport.RowCount > 0 _
                AndAlso DialogTrueFalse("Souhaitez-vous relancer la lecture des données ?", "Import") Then
                ' Here the full file path from the text box is passed and shown, and the last
                ' argument is False, unlike the file selection call.
                Dim theDirectory As String = TextSourceFile.Text.ToString
                If ImportCSVorTSV(DataGridImport,
                                  theDirectory,
                                  theDirectory,
                                  RadioButtonCSV.Checked,
                                  "Import",
                                  CheckBoxHeader.Checked,
                                  TextCSVvalue.Text,
                                  CheckBoxMultiLine.Checked,
                                  False) Then
                    ' Lecture du fichier CSV
                    UpdateWindowImport(theDirectory)
                End If
            End If
        Catch ex As Exception
            addError("ImportDlg- validating import header configuration failed" + "|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Moves back one step and restores that step's buttons, images and label. Busy is shown for
    ''' the duration and cleared in the outer Finally.
    ''' </summary>
    Private Sub ButtonPrevious_Click(sender As System.Object, e As System.EventArgs) _
    Handles ButtonPrevious.Click
        Try
            Dim theCurrentTab As String

            Try
                Busy()
                theCurrentTab = TabControlImport.SelectedTab.Name
                ' Dispatches on the tab's Name string, so renaming a tab page in the designer
                ' stops the matching case from being hit.
                Select Case theCurrentTab
                    Case "TabPageResult"
                        ' Etape 3 > etape 2
                        TabControlImport.SelectedTab = TabPageAssociation
                        ButtonPrevious.Enabled = True
                        ButtonNext.Enabled = Not isAssociatedListEmpty()
                        ' Remplace l'image fleche pour image valide Etape2 -> etape3
                        PictureStepPrevious.Image = ImageListTabPage.Images.Item(TabPageSource.ImageKey)
                        PictureStepNext.Image = ImageListTabPage.Images.Item(TabPageResult.ImageKey)
                        ' Affiche le libellé de l'étape
                        LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageAssociation)
                        ' Going back disables ButtonOK, so the result must be rebuilt by
                        ' ButtonNext before it can be confirmed.
                        ButtonOK.Enabled = False
                        ' Nombre de ligne du résultat
                        LabelNbResult.Text = DataGridResult.Rows.Count.ToString
                        Exit Select
                    ' Step one is also its own "previous", so pressing the button there simply
                    ' reapplies the step-one state.
                    Case "TabPageAssociation",
                        "TabPageSource"
                        ' Etape 2 > Etape 1
                        Me.TabControlImport.SelectedTab = TabPageSource
                        ButtonPrevious.Enabled = False
                        ' On step one, Next depends on the path in the text box pointing to an
                        ' existing file rather than on the grid contents.
                        ButtonNext.Enabled = File.Exists(TextSourceFile.Text)
                        ' Affiche l'image d'arrêt, pas d'étape précédente
                        PictureStepPrevious.Image = ImageListTabPage.Images.Item("stop")
                        PictureStepNext.Image = ImageListTabPage.Images.Item(TabPageAssociation.ImageKey)
                        ' Affiche le libellé de l'étape
                        LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageSource)
                        Exit Select
                End Select
            Catch ex As Exception
                addError("ImportDlg- going previous tab operation failed." + "|" + ex.Message)
            End Try
        Finally
            NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Moves forward one step. Entering step three rebuilds the result grid, and ButtonOK is
    ''' enabled only when that rebuild returns True.
    ''' </summary>
    Private Sub ButtonNext_Click(sender As System.Object, e As System.EventArgs) Handles ButtonNext.Click
        Try
            Dim theCurrentTab As String

            Try
                Busy()
                theCurrentTab = TabControlImport.SelectedTab.Name
                Select Case theCurrentTab
                    ' ButtonNext on the association step starts enabled only if at least one
                    ' mapping exists.
                    Case "TabPageSource"
                        ' Etape 1 > etape 2
                        TabControlImport.SelectedTab = TabPageAssociation
                        ButtonPrevious.Enabled = True
                        ButtonNext.Enabled = Not isAssociatedListEmpty()
                        ' Remplace l'image fleche pour image valide Etape1 -> etape2
                        PictureStepPrevious.Image = ImageListTabPage.Images.Item(TabPageSource.ImageKey)
                        PictureStepNext.Image = ImageListTabPage.Images.Item(TabPageResult.ImageKey)
                        ' Affiche le libellé de l'étape
                        LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageAssociation)
                        Exit Select
                    ' Pressing Next on the result step falls here too and rebuilds the result from
                    ' the current mapping.
                    Case "TabPageAssociation",
                        "TabPageResult"
                        ' Etape 2 > Etape 3
                        TabControlImport.SelectedTab = TabPageResult
                        ButtonPrevious.Enabled = True
                        ' The result is the last step, so Next is disabled and the stop image is
                        ' shown on its side.
                        ButtonNext.Enabled = False
                        ' Affiche l'image d'arrêt, dernière étape
                        PictureStepPrevious.Image = ImageListTabPage.Images.Item(TabPageResult.ImageKey)
                        PictureStepNext.Image = ImageListTabPage.Images.Item("stop")
                        ' Affiche le libellé de l'étape
                        LabelStepInformation.Text = ToolTipImport.GetToolTip(TabPageResult)
                        ' Validation possible du tableau des données
                        ButtonOK.Enabled = ImportToResultGrid()
                        ' Nombre de ligne du résultat
                        LabelNbResult.Text = DataGridResult.Rows.Count.ToString
                        Exit Select
                End Select
            Catch ex As Exception
                addError("ImportDlg- going next tab operation failed." + "|" + ex.Message)
            End Try
        Finally
            NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the result count label in step with rows deleted from DataGridResult.
    ''' </summary>
    Private Sub DataGridResult_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) _
    Handles DataGridResult.RowsRemoved
        Try
            LabelNbResult.Text = DataGridResult.Rows.Count.ToString
        Catch ex As Exception
            addError("ImportDlg- updating rows count from row removed operation failed." + "|" + ex.Message)
        End Try
    End Sub

End Class
