' Builds a print-options dialog where the user picks grid columns, a title, fonts and colours,
' whether to print all or only selected rows, centring and row colouring. The caller fills the
' column list through the second constructor or InitializeIt, shows the form, and reads the
' read-only Print* properties afterwards. Load then checks every column and locks the list until
' the select-all box is cleared. Fonts and colours are stored as soon as a font dialog returns OK,
' while the title, row mode, centring and row-colour flags are copied from the controls only when
' Ok is pressed. Errors are caught in each handler and passed to ErrorListMgnt rather than raised.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Printing

Namespace DataGridViewPrinter
Public Class GridViewPrinterOptionsDialog
    Const InfoLabel As String = "DataGridPrintDlg"
    Private _logActivity As Boolean = False
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Writes to the event log only when logActivity is True; a failure while logging is recorded
    ''' as an error and never escapes to the caller.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub


    ''' <summary>
    ''' Leaves the column list empty, so InitializeIt must be called before the form is shown. With
    ''' forceLabels set, it runs the GetObjectForm labels pass before the normal ReadLabelWindow
    ''' pass.
    ''' </summary>
    Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            InitializeComponent()
            logActivity = traceActivity
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Init print options form that allows the user to choose which columns whould be printed
    ''' </summary>
    ''' <param name="PrintTitle">Title to display</param>
    ''' <param name="availableFields">Collection of columns</param>
    ''' <param name="PrintAllRows">True to print all rows, False to print selected rows</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal PrintTitle As String, ByVal availableFields As List(Of String), ByVal PrintAllRows As Boolean, Optional ByVal traceActivity As Boolean = False)
        Try
            InitializeComponent()
            logActivity = traceActivity
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)
            ' Labels are read before InitializeIt, so the title text box ends up showing the
            ' PrintTitle argument.
            InitializeIt(PrintTitle, availableFields, PrintAllRows)
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every step completes. Items are appended without clearing the list,
    ''' so a second call adds each column again. When PrintAllRows is True the selected-rows option
    ''' is disabled, so the user can only keep all rows.
    ''' </summary>
    Public Function InitializeIt(ByVal PrintTitle As String, ByVal availableFields As List(Of String), ByVal PrintAllRows As Boolean) As Boolean
        Dim theResult As Boolean = False
        Try

            For Each lst As String In availableFields
                chklst.Items.Add(lst, CheckState.Unchecked)
            Next

            m_PrintTitle = PrintTitle
            m_PrintAllRows = PrintAllRows
            If PrintAllRows Then
                rdoSelectedRows.Enabled = False
            End If
            txtTitle.Text = PrintTitle
            ' The clear button is only usable while the title holds text; txtTitle_TextChanged
            ' keeps this in step afterwards.
            ButtonClearTitle.Enabled = IIf(txtTitle.TextLength > 0, True, False)
            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- new form failed|" & ex.Message, False, False)
        End Try
        Return theResult
    End Function

    Private Sub GridPrintOptions_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Hands the key to the language manager so it can reload the labels. The Finally block
            ' resets the busy state whether or not that succeeds.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the row mode passed to InitializeIt to the two radio buttons; for example,
    ''' PrintAllRows False selects rdoSelectedRows. It then checks all columns, which also sets up
    ''' the default fonts through the property getters.
    ''' </summary>
    Private Sub PrintOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            rdoAllRows.Checked = m_PrintAllRows
            rdoSelectedRows.Checked = Not rdoAllRows.Checked
            CheckBoxSelectColumns.CheckState = CheckState.Checked
            CheckAllItems()
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- loading window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Try
            Using theFontDlg As New FontDialog
            theFontDlg.ShowColor = True
            ' m_Font has already been created by CheckAllItems during Load, so the dialog opens on
            ' the current list font rather than on an empty one.
            theFontDlg.Font = m_Font
            theFontDlg.Color = m_FontColor

            If (theFontDlg.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
                m_Font = theFontDlg.Font
                m_FontColor = theFontDlg.Color
                ' The chosen font is previewed on the column list at once and kept even if the
                ' dialog is later cancelled.
                chklst.Font = m_Font
                chklst.ForeColor = m_FontColor
            End If
            End Using
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- button font failed|" & ex.Message, False, False)
        End Try
    End Sub
    Private m_PrintTitle As String = Nothing

    Public ReadOnly Property PrintTitle() As String
        Get
            Return m_PrintTitle
        End Get
    End Property

    Private m_TitleFont As Font = Nothing

    ''' <summary>
    ''' Creates a bold 9 pt Verdana font on first read and caches it in m_TitleFont; a font picked
    ''' in btnTitleFont_Click replaces it.
    ''' </summary>
    Public ReadOnly Property PrintTitleFont() As Font
        Get
            If m_TitleFont Is Nothing Then
                m_TitleFont = New Font("Verdana", 9, FontStyle.Bold, GraphicsUnit.Point)
            End If
            Return m_TitleFont
        End Get
    End Property
    Private m_TitleFontColor As Color = Nothing

    Public ReadOnly Property PrintTitleFontColor() As Color
        Get
            ' Comparing with Nothing tests against the default Color value, so an unset colour is
            ' replaced by black on first read.
            If m_TitleFontColor = Nothing Then
                m_TitleFontColor = Color.Black
            End If
            Return m_TitleFontColor
        End Get
    End Property

    Private m_PrintAllRows As Boolean = True

    Public ReadOnly Property PrintAllRows() As Boolean
        Get
            Return m_PrintAllRows
        End Get
    End Property

    Private m_Font As Font = Nothing

    ''' <summary>
    ''' Creates a regular 8 pt Verdana font on first read and caches it in m_Font, which is the same
    ''' field btnFont_Click writes.
    ''' </summary>
    Public ReadOnly Property PrintFont() As Font
        Get
            If m_Font Is Nothing Then
                m_Font = New Font("Verdana", 8, FontStyle.Regular, GraphicsUnit.Point)
            End If
            Return m_Font
        End Get
    End Property

    Private m_FontColor As Color = Nothing
    Public ReadOnly Property PrintFontColor() As Color
        Get
            If m_FontColor = Nothing Then
                m_FontColor = Color.Black
            End If
            Return m_FontColor
        End Get
    End Property
    Private m_CenterReportOnPage As Boolean = True

    Public ReadOnly Property PrintCenterReportOnPage() As Boolean
        Get
            Return m_CenterReportOnPage
        End Get
    End Property

    Private m_PrintRowColors As Boolean = True
    Public ReadOnly Property PrintRowColors() As Boolean
        Get
            Return m_PrintRowColors
        End Get
    End Property

    ''' <summary>
    ''' Checking the box re-selects every column and locks the list; clearing it only unlocks the
    ''' list and the clear button and leaves the current checks as they are.
    ''' </summary>
    Private Sub CheckBoxSelectColumns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSelectColumns.CheckedChanged
        Try
            If CheckBoxSelectColumns.CheckState = CheckState.Checked Then
                CheckAllItems()
            Else
                chklst.Enabled = True
                ButtonClearAll.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- check box failed|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Disables the list and its clear button while all columns are checked, enables Ok, and
    ''' reapplies the current list and title fonts to the preview controls.
    ''' </summary>
    Private Sub CheckAllItems()
        Dim n As Integer
        Try

            For n = 0 To chklst.Items.Count - 1
                chklst.SetItemCheckState(n, CheckState.Checked)
            Next
            chklst.Enabled = False
            ButtonClearAll.Enabled = False
            Ok_Button.Enabled = True
            chklst.Font = PrintFont
            chklst.ForeColor = PrintFontColor
            txtTitle.Font = PrintTitleFont
            txtTitle.ForeColor = PrintTitleFontColor
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- check all failed|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub UnCheckAllItems()
        Dim i As Integer
        Try
            ' Every column is unchecked, and Ok is turned off so nothing can be printed until at
            ' least one column is checked again.
            For i = 0 To chklst.Items.Count - 1
                chklst.SetItemCheckState(i, CheckState.Unchecked)
                ButtonClearAll.Enabled = True
                Ok_Button.Enabled = False
            Next
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- uncheck all failed|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' ORs the checked state of each item; the result is False for an empty list, when no item is
    ''' checked, or when the loop throws.
    ''' </summary>
    Private Function IsItemChecked_() As Boolean
        Dim theResult As Boolean = False
        Dim theCheck As Boolean
        Dim i As Integer

        Try
            theCheck = False
            For i = 0 To chklst.Items.Count - 1
                theCheck = theCheck Or (chklst.GetItemCheckState(i) = CheckState.Checked)
            Next
            theResult = theCheck
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- check operation failed.|" & ex.Message, False, False)
        End Try

        Return theResult
    End Function
    Private Sub chklst_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles chklst.SelectedValueChanged
        Try
            ' Ok is enabled only while at least one column is checked, counted when the selected
            ' value changes.
            If chklst.CheckedItems.Count > 0 Then
                ButtonClearAll.Enabled = True
                Ok_Button.Enabled = True
            Else
                Ok_Button.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- check selected value failed|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonClearAll_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClearAll.Click
        Try
            UnCheckAllItems()
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- clear all button failed|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Cancel without copying any control values, so the Print* properties keep their earlier
    ''' values apart from fonts and colours already chosen.
    ''' </summary>
    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Button.Click
        MyClass.DialogResult = System.Windows.Forms.DialogResult.Cancel
        MyClass.Close()
    End Sub
    Private Sub Ok_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ok_Button.Click
        Try
            ' The dialog's results are copied from the controls here, just before the form closes
            ' with OK.
            m_PrintTitle = txtTitle.Text
            m_PrintAllRows = rdoAllRows.Checked
            m_CenterReportOnPage = CheckBoxCenterReportOnPage.Checked
            m_PrintRowColors = CheckBoxPrintRowColors.Checked
            MyClass.DialogResult = System.Windows.Forms.DialogResult.OK
            MyClass.Close()
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- Ok button failed|" & ex.Message, False, False)
        End Try
    End Sub
    Private Sub ThePrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles ThePrintDocument.PrintPage
        ' DrawDataGridView draws one page and returns True while rows remain. HasMorePages is only
        ' set to True, so the print job stops once a page returns False.
        Dim hasMorePages As Boolean = GridViewMgnt.MyDataGridViewPrinter.DrawDataGridView(e.Graphics)
        If hasMorePages Then
            e.HasMorePages = True
        End If
    End Sub

    Private Sub btnTitleFont_Click(sender As System.Object, e As System.EventArgs) Handles btnTitleFont.Click
        Try
            Using theFontDlg As New FontDialog
            theFontDlg.ShowColor = True
            ' This reads the field and not PrintTitleFont; the field is already filled because
            ' Load reads PrintTitleFont through CheckAllItems.
            theFontDlg.Font = m_TitleFont
            theFontDlg.Color = m_TitleFontColor

            If (theFontDlg.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
                m_TitleFont = theFontDlg.Font
                m_TitleFontColor = theFontDlg.Color
                txtTitle.Font = m_TitleFont
                txtTitle.ForeColor = m_TitleFontColor
            End If
            End Using
        Catch ex As Exception
            ErrorListMgnt.addError("DataGridPrintDlg- button title font operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonClearTitle_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClearTitle.Click
        ' Clearing the text raises txtTitle_TextChanged, which disables this button again.
        txtTitle.Text = Nothing
    End Sub

    Private Sub txtTitle_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTitle.TextChanged
        ButtonClearTitle.Enabled = IIf(txtTitle.TextLength > 0, True, False)
    End Sub


End Class
End Namespace
