' Stand-in for Microsoft Outlook (its interop assembly Microsoft.Office.Interop.Outlook), which can't be had here.
' The Items collection of a folder: For Each, Count, Restrict, Sort and IncludeRecurrences, as LibraryOffice uses them.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Outlook

    Public Class Items
        Implements IEnumerable

        Private ReadOnly list As List(Of Object)

        Friend Sub New(ByVal source As IEnumerable(Of Object))
            list = New List(Of Object)(source)
        End Sub

        ''' <summary>
        ''' As in Outlook, the single occurrences of a recurring appointment are listed only when this is True;
        ''' otherwise its master (and its exceptions) stand for it.
        ''' </summary>
        Public Property IncludeRecurrences As Boolean = False

        Private ReadOnly Property Listed As List(Of Object)
            Get
                Return list.Where(Function(item) IncludeRecurrences OrElse Not (TypeOf item Is AppointmentItem AndAlso
                    CType(item, AppointmentItem).RecurrenceState = OlRecurrenceState.olApptOccurrence)).ToList
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Listed.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Listed.GetEnumerator
        End Function

        ''' <summary>
        ''' Keeps the items that meet every condition of the filter: conditions "[Property] op 'value'" joined by AND,
        ''' op one of = &lt;&gt; &lt; &lt;= &gt; &gt;=. A value compared with a date property is read as a date in the
        ''' current culture, as Outlook reads it; other values are compared as text, ignoring case.
        ''' </summary>
        Public Function Restrict(ByVal Filter As String) As Items
            Dim kept As IEnumerable(Of Object) = list
            For Each condition In Regex.Split(Filter, "\s+AND\s+", RegexOptions.IgnoreCase)
                Dim parts As Match = Regex.Match(condition, "^\s*\[(\w+)\]\s*(<>|<=|>=|=|<|>)\s*'([^']*)'\s*$")
                If Not parts.Success Then Throw New ArgumentException("Cannot parse the condition: " & condition)
                kept = kept.Where(Function(item) Meets(item, parts.Groups(1).Value, parts.Groups(2).Value, parts.Groups(3).Value)).ToList
            Next
            Return New Items(kept) With {.IncludeRecurrences = IncludeRecurrences}
        End Function

        Private Shared Function Meets(ByVal item As Object, ByVal name As String, ByVal op As String, ByVal text As String) As Boolean
            Dim value As Object = ValueOf(item, name)
            Dim order As Integer
            If TypeOf value Is Date Then
                order = CDate(value).CompareTo(Date.Parse(text, CultureInfo.CurrentCulture))
            Else
                order = String.Compare(Convert.ToString(value, CultureInfo.CurrentCulture), text, StringComparison.CurrentCultureIgnoreCase)
            End If
            Select Case op
                Case "=" : Return order = 0
                Case "<>" : Return order <> 0
                Case "<" : Return order < 0
                Case "<=" : Return order <= 0
                Case ">" : Return order > 0
                Case Else : Return order >= 0
            End Select
        End Function

        ''' <summary>
        ''' Sorts this collection (not its folder) by one property, written "[Property]".
        ''' </summary>
        Public Sub Sort(ByVal [Property] As String, Optional ByVal Descending As Boolean = False)
            Dim name As String = [Property].Trim("["c, "]"c)
            Dim sorted As List(Of Object) = If(Descending, list.OrderByDescending(Function(item) ValueOf(item, name)),
                                                           list.OrderBy(Function(item) ValueOf(item, name))).ToList
            list.Clear()
            list.AddRange(sorted)
        End Sub

        Private Shared Function ValueOf(ByVal item As Object, ByVal name As String) As Object
            Dim prop = item.GetType.GetProperty(name)
            If prop Is Nothing Then Throw New ArgumentException("Unknown property: " & name)
            Return prop.GetValue(item)
        End Function

    End Class

End Namespace
