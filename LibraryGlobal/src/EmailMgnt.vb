' Checks that a string looks like an email address, sends one message through an SMTP server with
' System.Net.Mail, and shows a send-mail dialog that ends in an SMTP send. DisplaySendMail fills
' the dialog from the preferences stored under the XmlEmail section, lets caller arguments
' override those values, and writes the confirmed values back with the password encrypted. It then
' passes the dialog values to SendMailSMTP unless CheckOutlook is checked. Failures are recorded
' through ErrorListMgnt or LogEventManagement and come back as a False result rather than an
' exception. LoadFormLabelsEmail only builds and disposes the dialog.
Imports System.Net.Mail

Public Module EmailMgnt
    ''' <summary>
    ''' Section name used by every GetPreferences, SetPreferences and DeleteOption call below, so
    ''' all dialog settings are read and written under this one key; changing it leaves previously
    ''' saved values unread.
    ''' </summary>
    Public Const XmlEmail As String = "Email"
    ''' <summary>
    ''' Prefix put on each ErrorListMgnt message raised in this module so the error can be traced
    ''' back here.
    ''' </summary>
    Private Const InfoLabel As String = "MailMgnt"

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' MODULE: EmailMgnt
    '
    ' Description : Library to check  if string is class Email
    '
    ' Parameters  : Email
    '
    ' Return      : True if the email is correct, False on error
    '
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function IsEmail (ByVal theEmail As String) As Boolean
        ' Stays False unless the pattern matches, so a failure inside the helper also reports "not
        ' an email".
        Dim theResult As Boolean = False

        Try
            If (StringMgnt.InStrRegex (theEmail, "^[a-zA-ZA-Z0-9._%+-]+@[a-zA-ZA-Z0-9.-]+\.[a-zA-ZA-Z]{2,4}$", System.Text.RegularExpressions.RegexOptions.None) >= 0) Then
                theResult = True
                Exit Try
            End If

        Catch ex As Exception
           	' An exception from the match is logged here and the function still returns False.
           	ErrorListMgnt.addError ( InfoLabel & "- display email dialog operation failed.|" & ex.Message, False, False)
        End Try

    	Return (theResult)
	End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' MODULE: LoadFormLabelsEmail
    '
    ' Description : Creates Email dialog to force translations in the translation file
    '
    ' Parameters  : optional Trace
    '
    ' Return      : True for success, False on error
    '
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function LoadFormLabelsEmail (Optional ByVal traceActivity as boolean = false) as boolean

		Dim theResult as boolean = false
		' The form is built only so that its constructor runs, and it is never shown. The second
		' constructor argument is True here and False in DisplaySendMail.
		Dim aForm As Form = Nothing

        Try
            aForm = new EmailDialog ( traceActivity, True )
            If (aForm IsNot Nothing) Then
                aForm.Dispose ()
            End If
            aForm = Nothing

			' Success only means that building and disposing the dialog did not throw.
			theResult = true

		Catch ex as exception
			ErrorListMgnt.addError (InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, true, False)
		End Try

        Return (theResult)
	End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' MODULE: SendMailSMTP
    '
    ' Description : Send an email with specific SMTP from Address To Address
    '
    ' Parameters  : Network address, login, password, sender name, target name, subject, mssg
    '
    ' Return      : True if email is sent, False on error
    '
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function SendMailSMTP (ByVal theServer As String, ByVal theLogin As String, ByVal thePassword As String, ByVal theSender As String, ByVal theReceiver As String, ByVal theSubject As String, ByVal theMessage As String, ByVal fileAttached As String, Optional ByVal useSSL As Boolean = True, Optional ByVal thePort As Integer = 587, Optional ByVal theTimeOut As Integer = 20, Optional ByVal isBodyHtml As Boolean = false, Optional ByVal thePriority As MailPriority = MailPriority.Normal ) As Boolean

		Dim theResult As Boolean = False
		Dim currentSMTP As SmtpClient = Nothing
		Dim currentEmail As MailMessage  = Nothing
		Dim currentAttachment As Attachment = Nothing
		Dim currentDisposition As System.Net.Mime.ContentDisposition = Nothing

        Try
            currentEmail = New MailMessage ()
            If (currentEmail Is Nothing) Then
                LogEventManagement.WriteTheLog ( "Unable to allocate new Email: " & theReceiver, LogEventManagement.TypeOfLog.LogDefault, False, False )
				Exit Try
			End If

			' This inner Try keeps message-building errors apart from send errors, so a bad
			' address or attachment returns False before any SmtpClient is created.
			Try
				' MailAddress throws on a malformed sender, which lands in the inner Catch. The
				' sender is also used as the reply-to address.
				currentEmail.From = new MailAddress (theSender)
				currentEmail.ReplyToList.Add (new MailAddress (theSender))
				' MailAddressCollection.Add accepts a comma-separated list, so several receivers
				' can be given in one string.
				currentEmail.To.Add (theReceiver)
				' Asks the server for a delivery status notice only when delivery fails.
				currentEmail.DeliveryNotificationOptions = DeliveryNotificationOptions.OnFailure
				currentEmail.Subject = theSubject
				' UTF-8 on subject and body keeps non-ASCII text intact.
				currentEmail.SubjectEncoding = System.Text.Encoding.UTF8
				currentEmail.Body = theMessage
				currentEmail.BodyEncoding = System.Text.Encoding.UTF8
				currentEmail.IsBodyHtml = isBodyHtml
				currentEmail.Priority = thePriority

				' File.Exists is False for an empty or Nothing path, so an empty fileAttached
				' sends the mail without an attachment instead of failing.
				If (System.IO.File.Exists (fileAttached) = True) Then
					currentAttachment = New Attachment ( fileAttached )
                    ' Copies the file's creation, write and access times into the attachment's
                    ' Content-Disposition header.
                    currentDisposition = currentAttachment.ContentDisposition
                    currentDisposition.CreationDate = System.IO.File.GetCreationTime (fileAttached)
                    currentDisposition.ModificationDate = System.IO.File.GetLastWriteTime (fileAttached)
                    currentDisposition.ReadDate = System.IO.File.GetLastAccessTime (fileAttached)
                    ' The message now holds the attachment, and disposing the message in Finally
                    ' also disposes it, which releases the file.
                    currentEmail.Attachments.Add ( currentAttachment )
				End If

            Catch ex As Exception
                ErrorListMgnt.addError (InfoLabel & "- initializing email operation failed.|" & ex.Message, true, False)
				currentEmail.Dispose
				' Clearing the reference after Dispose stops the outer Finally, which still runs
				' on this Return, from disposing the message a second time.
				currentEmail = Nothing
				theResult = False
				Return (theResult)
			End Try

			currentSMTP = New SmtpClient ()
            If (currentSMTP IsNot Nothing) Then
                currentSMTP.Host = theServer
                currentSMTP.Port = thePort
                ' Default credentials are turned off so that the explicit login and password below
                ' are the ones sent to the server.
                currentSMTP.UseDefaultCredentials = False
                ' With EnableSsl, SmtpClient upgrades the connection with STARTTLS, which fits the
                ' default port 587.
                currentSMTP.EnableSsl = useSSL
                ' SmtpClient.Timeout is in milliseconds, so the default of 20 seconds gives 20,000 ms.
                currentSMTP.Timeout = (theTimeOut * 1000)

                currentSMTP.Credentials = New System.Net.NetworkCredential ( theLogin, thePassword )
                currentSMTP.DeliveryMethod = SmtpDeliveryMethod.Network

                If (currentSMTP.Credentials IsNot Nothing) Then
                    ' Send blocks until the server accepts the message or Timeout expires. An
                    ' SmtpException goes to the outer Catch, so theResult stays False and the
                    ' success log line is skipped.
                    currentSMTP.Send(currentEmail)
                    LogEventManagement.WriteTheLog ("Email sent to: " & theReceiver, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    theResult = True
                Else
                    LogEventManagement.WriteTheLog ("Unable to allocate Email access: " & theLogin, LogEventManagement.TypeOfLog.LogDefault, False, False)
                End If
            Else
                LogEventManagement.WriteTheLog ("Unable to allocate SMTP access: " & theServer, LogEventManagement.TypeOfLog.LogDefault, False, False)
            End If

		Catch ex As Exception
			' Catches connection, authentication and send failures raised after the message was
			' built.
			ErrorListMgnt.addError (InfoLabel & "- sending email operation failed.|" & ex.Message, true, False)
		Finally
			' Disposes the message and client on every path, including the early return from the
			' inner Catch.
			If (currentEmail IsNot Nothing) Then
                currentEmail.Dispose ()
			End If
			currentEmail = Nothing

			If (currentSMTP IsNot Nothing) Then
				currentSMTP.Dispose ()
			End If
			currentSMTP = Nothing
		End Try

		Return (theResult)
	End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' MODULE: SendMail
    '
    ' Description : Display a send email dialog
    '
    ''' <param name="theServer">Server</param>
    ''' <param name="theLogin">log id</param>
    ''' <param name="thePassword">password</param>
    ''' <param name="theSender">Sender's email address</param>
    ''' <param name="theReceiver">Receiver's email address</param>
    ''' <param name="theSubject">Subject</param>
    ''' <param name="theMessage">Content</param>
    ''' <param name="theAttachedFile">Path of attached file</param>
    ''' <returns>True if the email is sent by SMTP, False otherwise</returns>
	Public Function DisplaySendMail (Optional ByVal theServer As String = Nothing, Optional ByVal theLogin As String = Nothing, Optional ByVal thePassword As String = Nothing, Optional ByVal theSender As String = Nothing, Optional ByVal theReceiver As String = Nothing, Optional ByVal theSubject As String = Nothing, Optional ByVal theMessage As String = Nothing, Optional ByVal theAttachedFile as string = Nothing, optional logSoftwareEmail as boolean = false) as boolean

		Dim theResult as boolean = false
		Dim emailForm As EmailDialog = Nothing


		Try
			' The dialog is built with both constructor flags False, unlike LoadFormLabelsEmail.
			emailForm = new EmailDialog (False, False)

            If (emailForm IsNot Nothing) Then
                ' Each setting is looked up by its control's Name in the XmlEmail section, and the
                ' same names are used when saving below, so renaming a control in the dialog would
                ' leave its saved value unreachable.
                If (PreferencesMgnt.theAppPrefs IsNot Nothing) Then
                    emailForm.CheckOutlook.Checked = CType(PreferencesMgnt.GetPreferences(emailForm.CheckOutlook.Name.ToString(), emailForm.CheckOutlook.Checked, XmlEmail), Boolean)
                    emailForm.TextSMTP.Text = CType(PreferencesMgnt.GetPreferences(emailForm.TextSMTP.Name.ToString(), emailForm.TextSMTP.Text, XmlEmail), String)
                    emailForm.CheckSSL.Checked = CType(PreferencesMgnt.GetPreferences(emailForm.CheckSSL.Name.ToString(), emailForm. CheckSSL.Checked, XmlEmail), Boolean)
                    emailForm.TextPort.Text = CType(PreferencesMgnt.GetPreferences(emailForm.TextPort.Name.ToString(), emailForm.TextPort.Text, XmlEmail), String)
                    emailForm.TextTimeOut.Text = CType(PreferencesMgnt.GetPreferences(emailForm.TextTimeOut.Name.ToString(), emailForm. TextTimeOut.Text, XmlEmail), String)
                    emailForm.TextLogin.Text  = CType (PreferencesMgnt.GetPreferences (emailForm.TextLogin.Name.ToString (), emailForm.TextLogin.Text,XmlEmail), String)

                    ' The password is stored encrypted. It is decrypted only when something was
                    ' stored, using an AEScryptData built from Application.ProductName exactly as
                    ' when it is encrypted below; the two must stay the same for saved passwords
                    ' to be read back.
                    Dim theCrypted = CType(PreferencesMgnt.GetPreferences(emailForm.TextPassword.Name.ToString(), emailForm.TextPassword.Text, XmlEmail), String)
                    If (Len(theCrypted) > 0) Then
                        Dim theCryptMgr = New CryptMgt.AEScryptData(Application.ProductName, False)
                        If (theCryptMgr IsNot Nothing) Then
                            emailForm.TextPassword.Text = CType(theCryptMgr.UncryptString(theCrypted), String)
                        End If
                        theCryptMgr = Nothing

                    End If

                    emailForm.TextFrom.Text = CType(PreferencesMgnt.GetPreferences(emailForm.TextFrom.Name.ToString(), emailForm.TextFrom.Text, XmlEmail), String)
                    emailForm.TextTo.Text = CType(PreferencesMgnt.GetPreferences(emailForm.TextTo.Name.ToString(), emailForm.TextTo.Text, XmlEmail), String)
                    emailForm.TextSubject.Text = CType(PreferencesMgnt.GetPreferences(emailForm.TextSubject.Name.ToString, emailForm.TextSubject.Text, XmlEmail), String)
                End If

                ' A non-empty argument overrides the stored value. Len(Nothing) is 0 in Visual
                ' Basic, so an omitted argument keeps what came from preferences.
                If (Len(theServer) > 0) Then
                    emailForm.TextSMTP.Text = theServer
                End If
                If (Len(theLogin) > 0) Then
                    emailForm.TextLogin.Text = theLogin
                End If
                If (Len(thePassword) > 0) Then
                    emailForm.TextPassword.Text = thePassword
                End If
                If (Len(theSender) > 0) Then
                    emailForm.TextFrom.Text = theSender
                End If
                If (Len(theReceiver) > 0) Then
                    emailForm.TextTo.Text = theReceiver
                End  If
                If (Len(theSubject) > 0) Then
                    emailForm.TextSubject.Text = theSubject
                End If
                If (Len(theMessage) > 0) Then
                    emailForm.TextMessage.Text = theMessage
                End If
                If (Len(theAttachedFile) > 0) Then
                    emailForm.TextAttachedFile.Text = theAttachedFile
                End If

                ' In this mode the receiver and subject cannot be edited. The attachment box is
                ' locked only when its path names an existing file, so a missing path can still be
                ' corrected.
                If (logSoftwareEmail = true) Then
                    emailForm.TextTo.Enabled = false
                    emailForm.TextSubject.Enabled = false
                    if (System.IO.file.Exists(emailForm.TextAttachedFile.Text)) Then
                        emailForm.TextAttachedFile.Enabled = false
                    End If

                End If

                ' Only OK saves and sends; any other result leaves preferences untouched and
                ' returns False.
                If (emailForm.ShowDialog () = DialogResult.OK) Then
                    ' Updates preferences for further use
                    If (PreferencesMgnt.theAppPrefs IsNot Nothing) Then
                        PreferencesMgnt.SetPreferences(emailForm.CheckOutlook.Name.ToString(), emailForm.CheckOutlook.Checked, XmlEmail)
                        PreferencesMgnt.SetPreferences(emailForm.TextSMTP.Name.ToString(), emailForm.TextSMTP.Text, XmlEmail)
                        PreferencesMgnt.SetPreferences(emailForm.CheckSSL.Name.ToString(), emailForm.CheckSSL.Checked, XmlEmail)
                        PreferencesMgnt.SetPreferences(emailForm.TextPort.Name.ToString(), emailForm.TextPort.Text, XmlEmail)
                        PreferencesMgnt.SetPreferences(emailForm.TextTimeOut.Name.ToString(), emailForm.TextTimeOut.Text, XmlEmail)
                        PreferencesMgnt.SetPreferences(emailForm.TextLogin.Name.ToString(), emailForm.TextLogin.Text, XmlEmail)

                        ' An empty password deletes the stored entry instead of saving an
                        ' encrypted empty string.
                        If (Len(emailForm.TextPassword.Text) > 0) Then
                            Dim theCryptMgr = New CryptMgt.AEScryptData(Application.ProductName, False)
                            If (theCryptMgr IsNot Nothing) Then
                                PreferencesMgnt.SetPreferences(emailForm.TextPassword.Name.ToString(), theCryptMgr.CryptString(emailForm.TextPassword.Text), XmlEmail)
                            End If
                            theCryptMgr = Nothing
                        Else
                            PreferencesMgnt.theAppPrefs.DeleteOption(emailForm.TextPassword.Name.ToString(), XmlEmail)
                        End If

                        PreferencesMgnt.SetPreferences(emailForm.TextFrom.Name.ToString(), emailForm.TextFrom.Text, XmlEmail)
                        PreferencesMgnt.SetPreferences(emailForm.TextTo.Name.ToString(), emailForm.TextTo.Text, XmlEmail)
                        PreferencesMgnt.SetPreferences(emailForm.TextSubject.Name.ToString(), emailForm.TextSubject.Text, XmlEmail)

                        ' Writes the updated preferences out before any send, so they are kept
                        ' even if sending then fails.
                        PreferencesMgnt.SavPreferences(True)
                    End If

                    ' When CheckOutlook is checked, the function leaves after saving without
                    ' calling SendMailSMTP and returns False.
                    If (emailForm.CheckOutlook.Checked = True) Then
                        Exit Try
                    End If

                    ' CInt throws on non-numeric port or timeout text such as "abc". The outer
                    ' Catch then logs it and returns False, with preferences already saved. The
                    ' timeout text is in seconds, so "20" becomes 20,000 ms in SendMailSMTP.
                    ' Plain-text body and normal priority are fixed here.
                    theResult = SendMailSMTP(emailForm.TextSMTP.Text, emailForm.TextLogin.Text, emailForm.TextPassword.Text, emailForm.TextFrom.Text, emailForm.TextTo.Text, emailForm.TextSubject.Text, emailForm.TextMessage.Text, emailForm.TextAttachedFile.Text, emailForm.CheckSSL.Checked, CInt(emailForm.TextPort.Text), CInt(emailForm.TextTimeOut.Text), False, MailPriority.Normal)
                End If
            End If

		Catch ex as exception
			ErrorListMgnt.addError (InfoLabel & "- displaying email dialog operation failed.|" & ex.Message, False, False)
		Finally
			' The dialog is disposed on every path, whether it was cancelled, sent or failed.
			If (emailForm IsNot Nothing) Then
				emailForm.Dispose ()
			End If
			emailForm = Nothing
		End Try

		Return (theResult)
	End Function

End Module
