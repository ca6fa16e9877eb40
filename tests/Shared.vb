Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' What the test classes share: the answerer of modal dialogs, the actions it is given most, the control
''' walker, and the filling of the Outlook stand-in's store.
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' Answers the modal dialogs shown from now on, one action each, in order. A dialog already shown
    ''' is left alone, so one that opens inside an action is answered by a call of its own. Any dialog
    ''' after the last action, and any shown after 10 s, is cancelled.
    ''' </summary>
    Friend Function Answers(ParamArray acts() As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 100}
        Dim done As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible))
        Dim answered As Integer = 0
        Dim ticks As Integer = 0
        AddHandler t.Tick, Sub()
                               ticks += 1
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If Not f.Modal OrElse Not f.Visible OrElse done.Contains(f) Then Continue For
                                   If ticks > 100 OrElse answered >= acts.Length Then f.DialogResult = DialogResult.Cancel : Continue For
                                   done.Add(f)
                                   answered += 1
                                   acts(answered - 1)(f)
                                   Exit Sub
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Friend ReadOnly Ok As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK
    Friend ReadOnly Yes As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Yes
    Friend ReadOnly No As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.No
    Friend ReadOnly Cancel As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Cancel

    ''' <summary>Types the path into the shown open/save file dialog and validates it.</summary>
    Friend Function FileAnswer(path As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>Every control inside c, at any depth.</summary>
    Friend Iterator Function AllControls(c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In AllControls(x)
                Yield y
            Next
        Next
    End Function

    Friend Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Adds items to the Outlook stand-in's store file named by OUTLOOK_STANDIN_STORE, as a run fills it
    ''' (the format is in the header of stubs/Outlook/Application.vb).
    ''' </summary>
    Friend Sub AddToOutlookStore(ParamArray items() As XElement)
        Dim store As String = Environment.GetEnvironmentVariable("OUTLOOK_STANDIN_STORE")
        Dim root As XElement = If(File.Exists(store), XDocument.Load(store).Root, <OutlookStore/>)
        root.Add(items)
        root.Save(store)
    End Sub

End Module
