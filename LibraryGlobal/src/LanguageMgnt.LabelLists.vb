' Stores label text at three levels: per-form sets of control, tip and message labels
' (LabelControl), per-class message sets (LabelClass), and a language container (LabelLanguage).
' The language container keys form sets and class sets by name and also holds its own numbered
' label list. Each list keeps its own change timestamp beside the inherited Changed value, and a
' constructor date string that passes IsDate seeds those timestamps together with Created and
' Changed. AddControl and AddClass merge another instance into this one and use the timestamps to
' decide whether existing keys are overwritten; Clone and CloneFormLabels rebuild entries one by
' one. The merge and clone methods catch their own exceptions and report them through addError, so
' a caller sees failure only as a zero count or a False result.
Partial Public Module LanguageMgnt

  Partial Public Class LabelControl
    Inherits LogEventManagement.ClassLogIt

    ''' <summary>
    ''' Backing value for the tip list timestamp, reached through _TipListChanged. It starts at
    ''' construction time and is replaced only when the constructor's date argument parses.
    ''' </summary>
    Private __TipListChanged As Date = Now
    ''' <summary>
    ''' Backing value for the message list timestamp, following the same rule as the tip timestamp
    ''' above.
    ''' </summary>
    Private __MessageListChanged As Date = Now

#Region "Control label list suite"
    ''' <summary>
    ''' Control list timestamp. AddControl compares it with the source's value when keepLastDate is
    ''' set, and each merge into the control list resets it to Now.
    ''' </summary>
    Public Property theControlListChanged() As Date
      Get
        Return _ControlListChanged
      End Get
      Set(ByVal value As Date)
        _ControlListChanged = value
      End Set
    End Property

    ''' <summary>
    ''' Returns zero rather than failing when the control list is Nothing, so Count stays usable on
    ''' an instance whose list was never allocated.
    ''' </summary>
    Public ReadOnly Property CountControlList() As Integer
      Get
        If theControlList IsNot Nothing Then Return theControlList.Count
        Return 0
      End Get
    End Property
#End Region

#Region "Tip label list suite"
    ''' <summary>
    ''' Tip text keyed by string name, merged and cloned the same way as the control list.
    ''' </summary>
    Public Property theTipList() As SortedDictionary(Of String, String)
      Get
        Return _theTipList
      End Get
      Set(ByVal value As SortedDictionary(Of String, String))
        _theTipList = value
      End Set
    End Property

    ''' <summary>
    ''' Private relay to the backing field, written by the constructor and by the public
    ''' theTipListChanged.
    ''' </summary>
    Private Property _TipListChanged() As Date
      Get
        Return __TipListChanged
      End Get
      Set(ByVal value As Date)
        __TipListChanged = value
      End Set
    End Property

    Public Property theTipListChanged() As Date
      Get
        Return _TipListChanged
      End Get
      Set(ByVal value As Date)
        _TipListChanged = value
      End Set
    End Property

    ''' <summary>
    ''' Returns zero when the tip list is Nothing.
    ''' </summary>
    Public ReadOnly Property CountTipList() As Integer
      Get
        If theTipList IsNot Nothing Then Return theTipList.Count
        Return 0
      End Get
    End Property
#End Region

#Region "Message label list suite"
    ''' <summary>
    ''' Message text keyed by integer, so it iterates in numeric order.
    ''' </summary>
    Public Property theMessageList() As SortedDictionary(Of Int32, String)
      Get
        Return _theMessageList
      End Get
      Set(ByVal value As SortedDictionary(Of Int32, String))
        _theMessageList = value
      End Set
    End Property

    Private Property _MessageListChanged() As Date
      Get
        Return __MessageListChanged
      End Get
      Set(ByVal value As Date)
        __MessageListChanged = value
      End Set
    End Property

    Public Property theMessageListChanged() As Date
      Get
        Return _MessageListChanged
      End Get
      Set(ByVal value As Date)
        _MessageListChanged = value
      End Set
    End Property

    Public ReadOnly Property CountMessageList() As Integer
      Get
        If theMessageList IsNot Nothing Then Return theMessageList.Count
        Return 0
      End Get
    End Property
#End Region

    ''' <summary>
    ''' Sum over all three lists, where any list that is Nothing counts as zero; for example 5
    ''' controls, 3 tips and no message list give 8. LabelLanguage.CountFormLabel adds this up
    ''' across forms.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        Return CountControlList + CountTipList + CountMessageList
      End Get
    End Property

    ''' <summary>
    ''' Allocates each list that is still Nothing. The list timestamps and Created/Changed are
    ''' overwritten only when defaultDate passes IsDate, so Nothing or an unparsable string leaves
    ''' them at their initial values.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal defaultDate As String = Nothing)
      Try
        logActivity = traceActivity
        InfoLabel = XmlLabelControl
        If theControlList Is Nothing Then theControlList = New SortedDictionary(Of String, String)
        If theControlList Is Nothing Then addError(InfoLabel & "- unable to allocate memory|Control", False, False)
        If IsDate(defaultDate) Then _ControlListChanged = CDate(defaultDate)
        If theTipList Is Nothing Then theTipList = New SortedDictionary(Of String, String)
        If theTipList Is Nothing Then addError(InfoLabel & "- unable to allocate memory|Tip", False, False)
        If IsDate(defaultDate) Then _TipListChanged = CDate(defaultDate)
        If theMessageList Is Nothing Then theMessageList = New SortedDictionary(Of Int32, String)
        If theMessageList Is Nothing Then addError(InfoLabel & "- unable to allocate memory|Message", False, False)
        If IsDate(defaultDate) Then _MessageListChanged = CDate(defaultDate)
        If IsDate(defaultDate) Then
          Created = CDate(defaultDate)
          Changed = CDate(defaultDate)
        End If
      Catch ex As Exception
        addError(InfoLabel & "- allocating new object control list operation failed.|" & ex.Message, False, False)
      End Try
    End Sub

    ''' <summary>
    ''' Merges the source's three lists into this instance. Keys missing here are always added,
    ''' while keys already present are overwritten only when that list's replace decision is True.
    ''' Returns the number of entries added plus overwritten, and an overwrite counts even if the
    ''' text is unchanged. Returns 0 when the source is Nothing or an exception occurs, even if some
    ''' entries were merged before the failure.
    ''' </summary>
    Public Function AddControl(ByVal sourceLabels As LabelControl, Optional ByVal keepLastDate As Boolean = True, Optional ByVal deleteBefore As Boolean = False, Optional ByVal replaceIt As Boolean = True) As Integer
      Dim retValue As Integer = 0

      Try
        Dim theCount As Integer = 0

        If sourceLabels Is Nothing Then
          addError(InfoLabel & "- unable to add labels to Form, new Labels are empty.", False, False)
          Exit Try
        End If

        Dim replaceFlag As Boolean = replaceIt

        ' keepLastDate takes priority over deleteBefore: nothing is cleared, and the replace
        ' decision is remade for each list from replaceIt and the list timestamps.
        If keepLastDate Then
          deleteBefore = False
          replaceFlag = False
        End If

        ' Dropping every list and rebuilding it below makes the merge a full replacement by the
        ' source. After clearing, every source key is simply added, so forcing replaceFlag here
        ' mainly makes Changed follow the source.
        If deleteBefore Then
          If theControlList IsNot Nothing Then
            theControlList.Clear()
            theControlList = Nothing
          End If

          If theTipList IsNot Nothing Then
            theTipList.Clear()
            theTipList = Nothing
          End If

          If theMessageList IsNot Nothing Then
            theMessageList.Clear()
            theMessageList = Nothing
          End If

          replaceFlag = True
        End If

        ' Recreates lists dropped by deleteBefore or never allocated, so the loops below can call
        ' ContainsKey without a Nothing check.
        If theControlList Is Nothing Then theControlList = New SortedDictionary(Of String, String)
        If theTipList Is Nothing Then theTipList = New SortedDictionary(Of String, String)
        If theMessageList Is Nothing Then theMessageList = New SortedDictionary(Of Int32, String)

        ' With keepLastDate, Changed only moves forward, to the later of the two values; otherwise
        ' it takes the source's value when replacing. Each source list that is not Nothing then
        ' sets Changed to Now, so this value lasts only when all three source lists are Nothing.
        If keepLastDate Then
          If sourceLabels.Changed.CompareTo(Me.Changed) > 0 Then Me.Changed = sourceLabels.Changed
        Else
          If replaceFlag Then Me.Changed = sourceLabels.Changed
        End If

        If sourceLabels.theControlList IsNot Nothing Then

          ' Example with keepLastDate: with replaceIt False, a control list stamped 10:00 here and
          ' 11:00 in the source gives replaceFlag True and existing keys are overwritten. A source
          ' stamped 09:00 only adds new keys. With replaceIt True, existing keys are overwritten
          ' whatever the stamps say.
          If keepLastDate Then
            replaceFlag = replaceIt
            If sourceLabels.theControlListChanged.CompareTo(theControlListChanged) > 0 Then replaceFlag = True
          End If

          For Each theKey As String In sourceLabels.theControlList.Keys
            If theControlList.ContainsKey(theKey) Then   ' replace it
              If replaceFlag Then
                theControlList(theKey) = sourceLabels.theControlList(theKey)
                theCount += 1
              End If
            Else    ' add it
              theControlList.Add(theKey, sourceLabels.theControlList(theKey))
              theCount += 1
            End If
          Next

          ' The stamps move to Now whenever the source list exists, even if no entry was added or
          ' overwritten.
          theControlListChanged = Now
          Changed = Now

        End If

        If sourceLabels.theTipList IsNot Nothing Then

          ' replaceFlag is reset from replaceIt for each list, so the decision for the control
          ' list does not carry over to the tips.
          If keepLastDate Then
            replaceFlag = replaceIt
            If sourceLabels.theTipListChanged.CompareTo(theTipListChanged) > 0 Then replaceFlag = True
          End If

          For Each theKey As String In sourceLabels.theTipList.Keys
            If theTipList.ContainsKey(theKey) Then   ' replace it
              If replaceFlag Then
                theTipList(theKey) = sourceLabels.theTipList(theKey)
                theCount += 1
              End If
            Else    ' add it
              theTipList.Add(theKey, sourceLabels.theTipList(theKey))
              theCount += 1
            End If
          Next

          theTipListChanged = Now
          Changed = Now

        End If

        If sourceLabels.theMessageList IsNot Nothing Then

          ' Same per-list decision, using the message list timestamps.
          If keepLastDate Then
            replaceFlag = replaceIt
            If sourceLabels.theMessageListChanged.CompareTo(theMessageListChanged) > 0 Then replaceFlag = True
          End If

          For Each theKey As Integer In sourceLabels.theMessageList.Keys
            If theMessageList.ContainsKey(theKey) Then   ' replace it
              If replaceFlag Then
                theMessageList(theKey) = sourceLabels.theMessageList(theKey)
                theCount += 1
              End If
            Else    ' add it
              theMessageList.Add(theKey, sourceLabels.theMessageList(theKey))
              theCount += 1
            End If
          Next

          theMessageListChanged = Now
          Changed = Now

        End If

        ' retValue is assigned only here, which is why a failure part-way through the merge still
        ' returns 0.
        retValue = theCount

      Catch ex As Exception
        addError(InfoLabel & "- adding Control labels operation failed.|" & ex.Message, False, False)
      End Try

      Return retValue
    End Function

    ''' <summary>
    ''' Fills the ByRef target, creating a new LabelControl with this instance's logActivity when it
    ''' is Nothing. Copies Changed, then for each list present here clears the target's list and
    ''' adds every entry. The target's list stamps are set to Now rather than copied. A list that is
    ''' Nothing here leaves the target's list untouched. Returns True unless an exception is caught.
    ''' </summary>
    Public Function Clone(ByRef theLabels As LabelControl) As Boolean
      Dim retValue As Boolean = False

      Try
        If theLabels Is Nothing Then
          theLabels = New LabelControl(logActivity)
        End If

        If theLabels IsNot Nothing Then
          theLabels.Changed = Me.Changed

          If theControlList IsNot Nothing Then
            If theLabels.theControlList Is Nothing Then theLabels.theControlList = New SortedDictionary(Of String, String)
            If theLabels.theControlList IsNot Nothing Then
              theLabels.theControlList.Clear()
              theLabels.theControlListChanged = Now
              ' Keys and values are strings, so the target ends up with its own dictionary holding
              ' equal entries, and later edits on either side do not affect the other.
              For Each theLabel As KeyValuePair(Of String, String) In theControlList
                theLabels.theControlList.Add(theLabel.Key, theLabel.Value)
              Next
            End If
          End If

          If theTipList IsNot Nothing Then
            If theLabels.theTipList Is Nothing Then theLabels.theTipList = New SortedDictionary(Of String, String)
            If theLabels.theTipList IsNot Nothing Then
              theLabels.theTipList.Clear()
              theLabels.theTipListChanged = Now
              For Each theLabel As KeyValuePair(Of String, String) In theTipList
                theLabels.theTipList.Add(theLabel.Key, theLabel.Value)
              Next
            End If
          End If

          If theMessageList IsNot Nothing Then
            If theLabels.theMessageList Is Nothing Then theLabels.theMessageList = New SortedDictionary(Of Int32, String)
            If theLabels.theMessageList IsNot Nothing Then
              theLabels.theMessageList.Clear()
              theLabels.theMessageListChanged = Now
              For Each theLabel As KeyValuePair(Of Int32, String) In theMessageList
                theLabels.theMessageList.Add(theLabel.Key, theLabel.Value)
              Next
            End If
          End If

          retValue = True
        End If

      Catch ex As Exception
        addError(InfoLabel & "- duplicating object Control list operation failed.|" & ex.Message, False, False)
      End Try

      Return retValue
    End Function

  End Class

  ''' <summary>
  ''' One class's title and integer-keyed messages, with the same merge and clone pattern as
  ''' LabelControl but only a single message list.
  ''' </summary>
  Public Class LabelClass
    Inherits LogEventManagement.ClassLogIt

    ''' <summary>
    ''' Writing this property directly skips the Changed update done by Title.
    ''' </summary>
    Public Property _classTitle() As String = Nothing

#Region "Class label list suite"
    ''' <summary>
    ''' The setter acts only when the value differs. VB string comparison treats Nothing and "" as
    ''' equal, so switching between them changes nothing and leaves Changed alone. Passing
    ''' updateDate False changes the text without stamping Changed.
    ''' </summary>
    Public Property Title(Optional ByVal updateDate As Boolean = True) As String
      Get
        Return _classTitle
      End Get
      Set(ByVal value As String)
        If _classTitle <> value Then
          If updateDate Then Changed = Now
          _classTitle = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Default property routing to Title, so obj(False) = "x" sets the title without touching
    ''' Changed.
    ''' </summary>
    Default Public Property Label(ByVal updateDate As Boolean) As String
        Get
            Return Title(updateDate)
        End Get
        Set(ByVal value As String)
            Title(updateDate) = value
        End Set
    End Property
    ''' <summary>
    ''' Parameterless access to Title that always uses the default updateDate of True.
    ''' </summary>
    Public Property labelTitle() As String
        Get
            Return Title
        End Get
        Set(ByVal value As String)
            Title = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as Nothing and is allocated by the constructor.
    ''' </summary>
    Public Property theMessageList() As SortedDictionary(Of Int32, String) = Nothing

    ''' <summary>
    ''' Public auto-property starting at Now, so callers can also set the message stamp directly;
    ''' theMessageListChanged just forwards to it.
    ''' </summary>
    Public Property _MessageListChanged() As Date = Now
    Public Property theMessageListChanged() As Date
      Get
        Return _MessageListChanged
      End Get
      Set(ByVal value As Date)
        _MessageListChanged = value
      End Set
    End Property

    ''' <summary>
    ''' Counts only the messages; LabelLanguage.CountClassLabel sums this across classes.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        If theMessageList IsNot Nothing Then Return theMessageList.Count
        Return 0
      End Get
    End Property
#End Region

    ''' <summary>
    ''' Allocates the message list. The message stamp, Created and Changed take defaultDate only
    ''' when it passes IsDate.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal defaultDate As String = Nothing)
      Try
        logActivity = traceActivity
        InfoLabel = XmlLabelClass
        If theMessageList Is Nothing Then theMessageList = New SortedDictionary(Of Int32, String)
        If theMessageList Is Nothing Then addError(InfoLabel & "- unable to allocate memory|Message", False, False)
        If IsDate(defaultDate) Then _MessageListChanged = CDate(defaultDate)
        If IsDate(defaultDate) Then
          Created = CDate(defaultDate)
          Changed = CDate(defaultDate)
        End If
      Catch ex As Exception
        addError(InfoLabel & "- new object class list failed.|" & ex.Message, False, False)
      End Try
    End Sub

    ''' <summary>
    ''' Merges the source's messages, with the same counting and failure results as AddControl.
    ''' Under keepLastDate, however, replaceIt is ignored because replaceFlag is not reset from it.
    ''' For example, a message list stamped 10:00 here and 11:00 in the source overwrites existing
    ''' keys, while a source stamped 09:00 only adds new keys even when replaceIt is True.
    ''' </summary>
    Public Function AddClass(ByVal sourceLabels As LabelClass, Optional ByVal keepLastDate As Boolean = True, Optional ByVal deleteBefore As Boolean = False, Optional ByVal replaceIt As Boolean = True) As Integer
      Dim retValue As Integer = 0

      Try
        Dim theCount As Integer = 0

        If sourceLabels Is Nothing Then
          addError(InfoLabel & "- unable to add labels to Class, new Labels are empty.", False, False)
          Exit Try
        End If

        Dim replaceFlag As Boolean = replaceIt

        If keepLastDate Then
          deleteBefore = False
          replaceFlag = False
        End If

        ' Takes effect only without keepLastDate, since keepLastDate forced deleteBefore to False
        ' above.
        If deleteBefore Then
          If theMessageList IsNot Nothing Then
            theMessageList.Clear()
            theMessageList = Nothing
          End If

          replaceFlag = True
        End If

        If theMessageList Is Nothing Then theMessageList = New SortedDictionary(Of Int32, String)

        ' Same Changed rule as AddControl; a source message list that is not Nothing then sets
        ' Changed to Now.
        If keepLastDate Then
          If sourceLabels.Changed.CompareTo(Me.Changed) > 0 Then Me.Changed = sourceLabels.Changed
        Else
          If replaceFlag Then Me.Changed = sourceLabels.Changed
        End If

        If sourceLabels.theMessageList IsNot Nothing Then

          If keepLastDate Then
            If sourceLabels.theMessageListChanged.CompareTo(theMessageListChanged) > 0 Then replaceFlag = True
          End If

          For Each theKey As Integer In sourceLabels.theMessageList.Keys
            If theMessageList.ContainsKey(theKey) Then   ' replace it
              If replaceFlag Then
                theMessageList(theKey) = sourceLabels.theMessageList(theKey)
                theCount += 1
              End If
            Else    ' add it
              theMessageList.Add(theKey, sourceLabels.theMessageList(theKey))
              theCount += 1
            End If
          Next

          ' Stamps are set to Now whenever the source list exists, even if no entries changed.
          theMessageListChanged = Now
          Changed = Now

        End If

        retValue = theCount
      Catch ex As Exception
        addError(InfoLabel & "- adding Class labels operation failed.|" & ex.Message, False, False)
      End Try

      Return retValue
    End Function

    ''' <summary>
    ''' Carries only Changed and the message entries to the target, creating a new LabelClass with
    ''' this logActivity when the target is Nothing. The target's title is left as it was, and its
    ''' message stamp becomes Now. Returns True unless an exception is caught.
    ''' </summary>
    Public Function Clone(ByRef theLabels As LabelClass) As Boolean
      Dim retValue As Boolean = False

      Try
        If theLabels Is Nothing Then
          theLabels = New LabelClass(logActivity)
        End If

        If theLabels IsNot Nothing Then
          theLabels.Changed = Me.Changed

          If theMessageList IsNot Nothing Then
            If theLabels.theMessageList Is Nothing Then theLabels.theMessageList = New SortedDictionary(Of Int32, String)
            If theLabels.theMessageList IsNot Nothing Then
              theLabels.theMessageList.Clear()
              theLabels.theMessageListChanged = Now
              For Each theLabel As KeyValuePair(Of Int32, String) In theMessageList
                theLabels.theMessageList.Add(theLabel.Key, theLabel.Value)
              Next
            End If
          End If

          retValue = True
        End If

      Catch ex As Exception
        addError(InfoLabel & "- duplicating object Class list operation failed.|" & ex.Message, False, False)
      End Try

      Return retValue
    End Function

  End Class

  Partial Public Class LabelLanguage
    Inherits LogEventManagement.ClassLogIt


#Region "Form List Suite"
    ''' <summary>
    ''' Backing value for Title; starts as Nothing.
    ''' </summary>
    Private Property _Title() As String = Nothing
    ''' <summary>
    ''' Same rule as LabelClass.Title: only an actual change is stored, and Changed is stamped
    ''' unless updateDate is False.
    ''' </summary>
    Public Property Title(Optional ByVal updateDate As Boolean = True) As String
      Get
        Return _Title
      End Get
      Set(ByVal value As String)
        If _Title <> value Then
          If updateDate Then Changed = Now
          _Title = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Default property routing to Title with an explicit updateDate.
    ''' </summary>
    Default Public Property Label(ByVal updateDate As Boolean) As String
        Get
            Return Title(updateDate)
        End Get
        Set(ByVal value As String)
            Title(updateDate) = value
        End Set
    End Property

    Private Property _Information() As String = Nothing
    ''' <summary>
    ''' Follows the same rule as Title and shares the inherited Changed stamp with it.
    ''' </summary>
    Public Property Information(Optional ByVal updateDate As Boolean = True) As String
      Get
        Return _Information
      End Get
      Set(ByVal value As String)
        If _Information <> value Then
          If updateDate Then Changed = Now
          _Information = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Form name to that form's labels; the constructor allocates it.
    ''' </summary>
    Public Property formList() As SortedDictionary(Of String, LabelControl) = Nothing

    Public ReadOnly Property CountFormList() As Integer
      Get
        If formList IsNot Nothing Then Return formList.Count
        Return 0
      End Get
    End Property

    ''' <summary>
    ''' Adds LabelControl.Count for each form, so forms holding 8 and 4 labels give 12. Each value
    ''' is expected to be non-Nothing, since Count is read directly with no guard.
    ''' </summary>
    Public ReadOnly Property CountFormLabel() As Integer
      Get
        Dim retValue As Integer = 0
        If formList IsNot Nothing Then
          For Each theKey As String In formList.Keys
            retValue += formList(theKey).Count
          Next
        End If

        Return retValue
      End Get
    End Property
#End Region

#Region "Language List Suite"
    ''' <summary>
    ''' Numbered language labels, allocated by the constructor.
    ''' </summary>
    Public Property labelList() As SortedDictionary(Of Int32, String) = Nothing

    ''' <summary>
    ''' Stamp for labelList, initialised to Now and replaced by a parsable constructor date.
    ''' </summary>
    Public Property labelListChanged() As Date = Now
    Public ReadOnly Property CountLabel() As Integer
      Get
        If labelList IsNot Nothing Then Return labelList.Count
        Return 0
      End Get
    End Property
#End Region

#Region "Class List Suite"
    ''' <summary>
    ''' The constructor does not allocate this, so it stays Nothing and counts as zero until a
    ''' caller assigns it.
    ''' </summary>
    Public Property classList() As SortedDictionary(Of String, LabelClass) = Nothing
    Public ReadOnly Property CountclassList() As Integer
      Get
        If classList IsNot Nothing Then Return classList.Count
        Return 0
      End Get
    End Property

    ''' <summary>
    ''' Sums LabelClass.Count over all classes and returns 0 when classList is Nothing.
    ''' </summary>
    Public ReadOnly Property CountClassLabel() As Integer
      Get
        Dim retValue As Integer = 0
        If classList IsNot Nothing Then
          For Each theKey As String In classList.Keys
            retValue += classList(theKey).Count
          Next
        End If

        Return retValue
      End Get
    End Property
#End Region

    ''' <summary>
    ''' Total of form labels, language labels and class messages.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        Return CountFormLabel + CountLabel + CountClassLabel
      End Get
    End Property

    ''' <summary>
    ''' Allocates formList and labelList only. Created, Changed and labelListChanged take
    ''' defaultDate when it passes IsDate.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal defaultDate As String = Nothing)
      Try
        logActivity = traceActivity
        InfoLabel = XmlLabelLanguage
        If formList Is Nothing Then formList = New SortedDictionary(Of String, LabelControl)
        If formList Is Nothing Then addError(InfoLabel & "- unable to allocate Form List memory|Form", False, False)
        If labelList Is Nothing Then labelList = New SortedDictionary(Of Int32, String)
        If labelList Is Nothing Then addError(InfoLabel & "- unable to allocate Label List memory|Label", False, False)
        If IsDate(defaultDate) Then labelListChanged = CDate(defaultDate)
        If IsDate(defaultDate) Then
          Created = CDate(defaultDate)
          Changed = CDate(defaultDate)
        End If
      Catch ex As Exception
        addError(InfoLabel & "- new object label list|" & ex.Message, False, False)
      End Try
    End Sub

    ''' <summary>
    ''' Copies only formList into theClone, cloning each form into a fresh LabelControl; labelList,
    ''' classList, Title and Information on the clone are untouched. If theClone already holds a
    ''' form with the same name, Add throws, the exception is caught and False is returned, with the
    ''' forms added before it kept. A formList of Nothing also ends in False.
    ''' </summary>
    Public Function CloneFormLabels(ByRef theClone As LabelLanguage) As Boolean
      Dim retValue As Boolean = False

      Try
        Dim formName As String = Nothing, lblCount As Integer = 0

        If theClone Is Nothing Then
          theClone = New LabelLanguage(logActivity)
          If theClone Is Nothing Then
            addError(InfoLabel & "- unable to allocate clone memory|Label", False, False)
            Exit Try
          End If
        End If

        For Each theKey As String In formList.Keys
          ' Declared inside the loop and reset to Nothing, so each form's Clone allocates a new
          ' LabelControl instead of overwriting the previous form's copy.
          Dim theEntry As LabelControl = Nothing

          ' A form whose clone fails is left out of theClone and logged by its name.
          If Not formList(theKey).Clone(theEntry) Then
            addError(InfoLabel & "- unable to duplicate new Controls list.|" & theKey, False, False)
          Else
            theClone.formList.Add(theKey, theEntry)

            ' Sanity checks after each form is added; mismatches are logged as clone count then
            ' source count, and the form is still kept.
            If theClone.formList(theKey).CountControlList <> formList(theKey).CountControlList Then
              addError(InfoLabel & "- error on label cloning, different Control number.|" &
                       theClone.formList(theKey).CountControlList & ":" & formList(theKey).CountControlList, False, False)
            End If

            If theClone.formList(theKey).CountTipList <> formList(theKey).CountTipList Then
              addError(InfoLabel & "- error on label cloning, different Tip number.|" &
                       theClone.formList(theKey).CountTipList & ":" & formList(theKey).CountTipList, False, False)
            End If

            If theClone.formList(theKey).CountMessageList <> formList(theKey).CountMessageList Then
              addError(InfoLabel & "- error on label cloning, different Message number.|" &
                       theClone.formList(theKey).CountMessageList & ":" & formList(theKey).CountMessageList, False, False)
            End If
          End If
        Next

        ' This also differs when theClone already held other forms or some forms failed to clone.
        If theClone.CountFormList <> CountFormList Then
          addError(InfoLabel & "- error on Form label cloning, different Form number.|" &
                   theClone.CountFormList & ":" & CountFormList, False, False)
        End If

        ' True is returned even when count mismatches were logged above; only a caught exception
        ' yields False.
        retValue = True
      Catch ex As Exception
        addError(InfoLabel & "- unable to clone Form labels.|" & ex.Message, False, False)
      End Try

      Return retValue
    End Function

  End Class
End Module
