' Defines a dialog that closes with an OK result. The constructor runs the designer setup and then
' hands the form and its components to LanguageMgnt, optionally forcing an extra label pass first.
' Key releases go back to LanguageMgnt, and activation or any key release clears the busy state
' through BusyMgnt. Failures are recorded through ErrorListMgnt rather than thrown, and diagnostic
' lines are written only when logActivity is set.
Imports System
Imports System.Windows.Forms
Imports System.Drawing

Public Class DialogLongMessage

#Region "Class Variables"

    ''' <summary>
    ''' Category name that logIt passes to LogEventManagement.WriteTheLog with every logged line.
    ''' </summary>
    Private Const InfoLabel As String = "MessageDlg"

#End Region
#Region "Constructors and Destructors"

    ''' <summary>
    ''' If InitializeComponent throws, the Catch skips every later step, so the form exists without
    ''' the logging flag or label calls applied.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False,
                   Optional ByVal forceLabels As Boolean = False)

        ' Initialise le composant.
        Try : InitializeComponent()

            ' Ajouter de tout code d'initialisation à la suite de l'appel InitializeComponent().
            logActivity = traceActivity

            ' The forced pass runs before ReadLabelWindow. A False result from either call is only
            ' logged, and construction continues.
            If forceLabels Then

                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If

            End If

            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing,
                                                True, False) Then
                logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If

        Catch ex As Exception
            ' handle the exception
            ErrorListMgnt.addError("MessageDlg- allocating window dialog operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

#End Region
#Region "Properties"

    ''' <summary>
    ''' Gates logIt. It is assigned inside the constructor, so logIt calls made there respect the
    ''' traceActivity argument.
    ''' </summary>
    Public Property logActivity As Boolean = False

    ''' <summary>
    ''' Forwarded to CheckDisplayLanguageKeyPress on each key release.
    ''' </summary>
    Public Property addTitleInfo As Boolean = False

#End Region
#Region "Form Management"

    Private Sub logIt(ByVal theInformation As String)

        Try

            ' When logActivity is False this writes nothing. A failing writer is reported together
            ' with the text it was given.
            If Me.logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)

        Catch ex As Exception
            ErrorListMgnt.addError("MessageDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        Try

            ' For a dialog shown modally, setting DialogResult hides it and returns OK to the
            ' caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ErrorListMgnt.addError("MessageDlg- Ok button operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)

        Try

            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.addError("MessageDlg- Cancel button operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub
    Private Sub DialogMessageLong_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated

        Try

            ' Runs every time the dialog gains activation, not only when it is first shown.
            BusyMgnt.NotBusy(False)

        Catch ex As Exception
            ErrorListMgnt.addError("MessageDlg- activating window operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

#End Region
#Region "Key Management"

    Private Sub DialogEnter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try

            ' Called for any key released while the form has the event, and the key decision is
            ' left to LanguageMgnt.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("MessageDlg- opening language window operation failed." & "|" & ex.Message, False, False)
        Finally
            ' In Finally, so the busy state is cleared even when the language call throws or
            ' returns False.
            BusyMgnt.NotBusy(False)
        End Try

    End Sub

#End Region
#Region "Windows Management"

    Private Sub DialogEnter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("MessageDlg- loading window operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

#End Region

End Class
