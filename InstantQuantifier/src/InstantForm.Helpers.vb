' Fills the shared language store with the main window's French and English title and numbered
' messages, then selects the active language from the saved "Language" preference or, failing
' that, the system culture. UpdateLanguageList rebuilds the language menu from that store and
' marks the country SetLocalMessage selected, and GetDefaultTitle reads back the title it
' registered, all keyed by theFormName. SetActivityButtons and isRightToChangeList both read
' currentCredential, a "]|["-separated string whose first field is the login. isRightToChangeList
' reloads the main database when its file on disk is newer, then checks credentials and
' currentRights. EndProgram closes the database first, and only when that succeeds saves layout
' preferences, disposes the form and closes the program.
Imports LibraryGlobal

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

    ' Login value as main protagonist [and Others Rights if it exists]
    ' Login value as main protagonist [and Rights assigned to Current User if it exists]

    ' Collection of properties icons

    ' This allows to set main Window label & message
    Private Function SetLocalMessage() As Boolean
        ' The result starts as False and is set to True only after every label is registered and
        ' the country is chosen, so an exception or the missing-store exit both leave False.
        SetLocalMessage = False

        Try
            ' TargetCountry names the language bucket that each following
            ' SetFormTitle/SetFormMessage call writes into; it is reassigned to "English" halfway,
            ' so the same message numbers receive a second text.
            Dim TargetCountry = "France"

            ' Falls back to the form's control name so that labels are never keyed under an empty
            ' form name; GetDefaultTitle and GetFormMessage later read them back with this same
            ' key.
            If Len(theFormName) <= 0 Then theFormName = Me.Name

            ' Managing the case of language fail loading
            If LanguageMgnt.currentLanguage Is Nothing Then
                ' With no language store nothing can be registered, so the language menu is
                ' disabled to keep the user from switching to a language that has no texts.
                DisplayMenuItemLanguage.Enabled = False

                ' The error is queued in ErrorListMgnt rather than thrown; the text after "|"
                ' carries the form name so the entry can be traced to this window.
                ErrorListMgnt.addError("Instant- unable to set default labels of GUI." & "|" & theFormName, False, False)
                ' Exit Try jumps past the remaining registrations to End Try, so the function
                ' returns its initial False.
                Exit Try
            End If

            '#################
            ' ##### FRANCE ####
            '#################
            ' Form Title.
            LanguageMgnt.currentLanguage.SetFormTitle(theFormName, "Instant", TargetCountry, True, False)
            ' Form Message.
            ' ToolStripMenu
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 1, "Propriété", TargetCountry, True, False)
            ' The number passed to SetFormMessage is the lookup key callers use with
            ' GetFormMessage; the French and English blocks must use the same number for the same
            ' meaning.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 2, "Statistique", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 3, cIcoOption, TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 4, "Configuration", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 5, "Corbeille", TargetCountry, True, False)

            ' TreeViews part.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 6, "Dossiers d'Activités", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 7, "Mes Activités", TargetCountry, True, False)

            ' ControlMod part.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 8, "Gestion des Activités", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 9, "Compte Utilisateur", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 10, "Profil du Compte", TargetCountry, True, False)

            ' Alert part.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 11, "Impossible de valider les Propriétés sans le mot de passe principal de confirmation.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 12, "Sélectionnez le répertoire d'enregistrement de la base.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 13, "Sélectionnez le répertoire de destination des sauvegardes.", TargetCountry, True, False)
            ' The "[BR]" marker is stored literally inside the text, so a message spanning several
            ' lines still occupies one number.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 14, "Les modifications de votre base n'ont pas été enregistrées." & "[BR]" & "Confirmez-vous sa fermeture sans la sauvegarder ?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 15, "Confirmez-vous la suppression des items sélectionnés ?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 16, "Confirmez-vous la suppression de tous les items sans exception ?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 17, "La politique de gestion implique un mot de passe obligatoire.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 18, "Entrez le mot de passe de la nouvelle Base :", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 19, "Entrez à nouveau le mot de passe pour confirmer :", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 20, "Entrez le titre de la nouvelle liste d'Activités :", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 21, "Confirmez-vous la suppression définitive de la liste d'Activités ?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 22, "Le titre de la Liste d'Activités doit être unique et non vide." & "[BR]" & "Modifiez le avant de valider l'enregistrement des données.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 23, "Le fichier Utilisateur ne contient aucune Activité.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 24, "L'utilisateur des Activités affichées n'appartient pas à la base courante.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 25, "L'identifiant (login) est déjà présent dans la liste des comptes." & "[BR]" & "Ajout impossible.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 26, "Au moins un des comptes ne possède pas de mot de passe." & "[BR]" & "Enregistrement impossible des données.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 27, "Un titre vide n'est pas permis." & "[BR]" & "Veuillez en saisir un unique.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 28, "La date ne peut être vide." & "[BR]" & "Veuillez saisir une date valide.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 29, "La durée ne peut être vide, utilisez la valeur par défaut si nécessaire.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 30, "Erreur à l'ouverture de la base de données :", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 31, "Le mot de passe Administrateur est incorrect.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 32, "Le mot de passe est incorrect pour l'utilisateur :", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 33, "Une autentification utilisateur avec mot de passe est nécessaire.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 34, "Impossible d'accéder aux Propriétés de la base principale.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 35, "Mot de passe non conforme.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 36, "Le fichier demandé, de la base de données, n'existe pas.", TargetCountry, True, False)
            ' Message 37 is read back by isRightToChangeList, which appends the database path to
            ' it when reloading the main database fails.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 37, "Impossible d'accès à la base: ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 38, "Impossible d'afficher les Propriétés à partir du Node :", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 39, "Attention :" & "[BR]" & "l'accès à la base principale n'est pas sécurisé par un mot de passe." & "[BR]" & "Merci de ne pas oublier d'en définir un depuis la vue : ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 40, "Une version plus récente du logiciel est disponible en télécharement.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 41, "Vous utilisez la dernière version du logiciel.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 42, "Votre base a été modifiée, mais son enregistrement partiel ou total n'a pu aboutir." & "[BR]" & "Vérifiez vos autorisations avant de quitter le logiciel, pour conserver les changements.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 43, "L'Utilisateur du Dossier d'Activité sélectionné n'est pas connu de la Base." & "[BR]" & "Confirmez-vous son intégration ?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 44, "Sélectionnez le Dossier d'Activité :", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 45, "Classification : ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 46, "Toutes Classifications", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 47, "Une partie ou la totalité des Activités a été correctement déplacée : ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 48, "Confirmez-vous le déplacement de la ou les Activités sélectionnées" & "[BR]" & "vers le Dossier suivant ?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 49, "Il faut au minimum 2 Dossiers d'Activités pour réaliser un déplacement.", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 50, "Chargement des Labels par défaut...", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 51, "Enregistrement des Labels dans la base... Merci de patienter un long moment:-)", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 52, "Chargement de l'accès à la liste des Languages...", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 53, "Ouverture de la dernière base connue : ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 54, "Vérification d'une nouversion logicielle...", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 55, "Ouverture de la base...", TargetCountry, True, False)

            ' Numbers 60 to 62 and 65 to 66 are registered in both blocks alongside 1 to 55; a
            ' lookup needs the number to exist for whichever country is active.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 60, "Sélectionner une Date de Départ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 61, "Sélectionner une Date de Fin", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 62, "#Dates différentes", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 65, "N'oubliez pas de Valider l'enregistrement effectif des données.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 66, "Au moins un label des Status est vide. Un libellé est necessaire.", TargetCountry, True, False)

            ' ################
            ' ##### ENGLISH ####
            ' ################
            TargetCountry = "English"

            ' Form Message.
            ' Form Title
            LanguageMgnt.currentLanguage.SetFormTitle(theFormName, "Instant", TargetCountry, True, False)
            ' ToolStripMenu
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 1, cIcoProperty, TargetCountry, True, False)
            ' The English block registers exactly the same set of numbers as the French block, so
            ' switching country changes the text but never the numbering.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 2, "Statistic", TargetCountry, True, False)
            ' Messages 1, 3, 4 and 5 in this block take their text from the cIco constants instead
            ' of a literal; in the French block only message 3 does.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 3, cIcoOption, TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 4, cIcoSetting, TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 5, cIcoTrash, TargetCountry, True, False)

            ' TreeViews part.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 6, "Activities Folders", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 7, "My Activities", TargetCountry, True, False)

            ' ControlMod part.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 8, "Activities Management", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 9, "User Account", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 10, "Account Profile", TargetCountry, True, False)

            ' Alert part.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 11, "Unable to validate properties without main password confirmation.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 12, "Select the Database directory.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 13, "Select the directory of backup destination.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 14, "Your current database is not recorded. Do you want to close it without save it?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 15, "Do you confirm to delete selected items?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 16, "Do you confirm to delete All Items?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 17, "Database management involve putting no empty password.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 18, "Enter password for new Database:", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 19, "Please, confirm password:", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 20, "Please, enter Activities List title:", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 21, "Do you confirm to delete definitively the selected Activities List?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 22, "Activity title must be unique and not empty. Please change it before to update data.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 23, "There is not activity data in User file.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 24, "User of displayed activities is not included in current database.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 25, "Login already exists in account list.[BR]Unable to add the record.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 26, "At least one account has no password.[BR]Unable to save data", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 27, "Empty activity title is not authorized[BR]Please, add it one.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 28, "Date value have not be empty.[BR]Please, add it one.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 29, "Duration value have not be empty, use default value if necessary.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 30, "Opening database operation failed:", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 31, "Invalid administrator password.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 32, "Invalid user password with:", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 33, "User access is necessary.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 34, "Unable to access database properties.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 35, "Password is not correct.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 36, "Unable to open database. Source file does not exist.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 37, "Unable to access to database: ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 38, "Unable to display the node properties:", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 39, "Warning:" & "[BR]" & "main database access is not secured with a password." & "[BR]" & "Please, don't forget to set it from tree view: ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 40, "New software release is available for downloading.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 41, "You are using the last software release.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 42, "Your database has been changed but his recording failed." & "[BR]" & "Please, check your file write access and don't forget to save it before leaving software.", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 43, "User of selected Activities Folder is not a part of main Database." & "[BR]" & "Do you confirm to integrate it?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 44, "Select Activities Folder:", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 45, "Classification: ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 46, "All Classifications", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 47, "One part or all of selected Activites has been correctly moved: ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 48, "Do you confirm to move all selected activities" & "[BR]" & "to following Folder?", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 49, "More than 1 Activities Folder is necessary to move Activity record.", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 50, "Setting default application Labels...", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 51, "Writing Labels database... Please wait a long time :-)", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 52, "Setting Languages list...", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 53, "Asking to access to last database: ", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 54, "Checking new software release...", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 55, "Opening database...", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 60, "Select Start Date", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 61, "Select End Date", TargetCountry, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 62, "#Different Dates", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 65, "Don't forget to Validate the real data recording.", TargetCountry, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 66, "Empty Status label is not authorized. Please enter a value.", TargetCountry, True, False)

            ' Looking for last User's culture used to set the current language 
            Dim CurrentLanguageList = PreferencesMgnt.GetPreferences("Language", "France", "Global")
            ' The culture fallback applies only when GetPreferences returns an empty string. A
            ' culture name such as "fr-FR" contains "FR" and selects French; any other culture
            ' selects English.
            If Len(CurrentLanguageList) <= 0 Then
                If StringMgnt.StrIn(Application.CurrentCulture.Name, "FR", False) Then
                    CurrentLanguageList = "France"
                Else
                    CurrentLanguageList = "English"
                End If
            End If

            ' The chosen value is always "France" or "English" on the fallback path, matching the
            ' TargetCountry keys used above. It is applied only after both blocks are registered,
            ' so the selected country already has its texts.
            LanguageMgnt.currentLanguage.SetCountryUsing(CurrentLanguageList, False)

            ' Reached only when every registration and the country selection completed without an
            ' exception.
            SetLocalMessage = True
        Catch ex As Exception
            ' The exception message follows "|"; callers see nothing but the False result.
            ErrorListMgnt.addError("Instant- setting main Window label & message operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ' This allows to retrieve default information or current title if it not possible
    Private Function GetDefaultTitle() As String
        ' "Instant" is kept as the title when there is no language store at all.
        Dim defaultTitle = "Instant"

        Try
            ' Reads back the title that SetLocalMessage registered under theFormName for the
            ' active country.
            If LanguageMgnt.currentLanguage IsNot Nothing Then _
                defaultTitle = LanguageMgnt.currentLanguage.GetFormTitle(theFormName, Nothing)

            ' An empty lookup result falls back to the form's ProductName, so the title is not
            ' left blank when a title lookup returns nothing.
            If Len(defaultTitle) <= 0 Then defaultTitle = Me.ProductName
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- unable to get default title." & "|" & ex.Message, False, False)
        End Try

        ' A string is always returned. After an exception it is whichever value had been assigned
        ' before the failure.
        Return defaultTitle
    End Function

    ' Sub part of Function ######################"
    ' #############################################
    Private Sub logIt(ByVal theInformation As String, Optional ByVal forceIt As Boolean = False)
        Try
            ' Writing happens only while logActivity is on, unless the caller passes forceIt to
            ' log regardless of that switch.
            If logActivity Or forceIt Then
                LogEventManagement.WriteTheLog(theInformation, "Instant", False, False, False)
            End If
        Catch ex As Exception
            ' A logging failure is queued together with the text that could not be written, so
            ' logIt never throws back into its caller.
            ErrorListMgnt.addError("Instant- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' When CloseDataBase refuses, the function returns False before any preference is saved, and
    ''' the Finally block leaves the program running. An exception raised after CloseDataBase
    ''' succeeded leaves EndProgram True: the error box is shown, and the Finally block still closes
    ''' the program.
    ''' </summary>
    Private Function EndProgram() As Boolean
        EndProgram = True

        Try
            ' Checking before to inform the system.
            If Not CloseDataBase() Then
                EndProgram = False
                Exit Function
            End If

            ' The splitter position is stored in the "Global" section under the splitter control's
            ' own name, so it can be read back later under that same key.
            PreferencesMgnt.SetPreferences(SplitMain.Name.ToString, SplitMain.SplitterDistance, "Global")

            ' Save Form Position
            PreferencesMgnt.SaveFormSizePrefs(Me)

            ' Dispose runs before the Finally block's CloseProgram, so the form is released before
            ' the program is told to close.
            Dispose()
        Catch ex As Exception
            ' The failure goes straight to a critical message box with its source and message
            ' instead of ErrorListMgnt.
            MsgBox("Ending Main form operation failed:" & vbNewLine &
                   "Source: " & ex.Source & vbNewLine &
                   "Message: " & (ex.Message), MsgBoxStyle.Critical, "Error")
        Finally
            ' The Finally block runs on every path out of the Try; the program is closed unless
            ' CloseDataBase was refused, so the database stays open then.
            If EndProgram Then AppMgnt.CloseProgram()
        End Try
    End Function

    ' This allows to refresh and to select default Language.
    Private Sub UpdateLanguageList(Optional ByVal selectDefault As Boolean = False)

        ' Rebuilds the language list from the store's countries. The previous selection is kept in
        ' Tag so it can be restored, unless selectDefault asks for the store's current country
        ' instead. With no store, the list ends up empty and disabled.
        Try
            ' Saving value in TAG
            DisplayMenuItemListLanguage.Tag = ""
            ' Tag is reset to "" first, so an empty list carries no stale previous selection into
            ' the restore step.
            If DisplayMenuItemListLanguage.Items.Count > 0 Then
                DisplayMenuItemListLanguage.Tag = DisplayMenuItemListLanguage.SelectedItem.ToString
            End If

            ' Default ControlGUI as disabled.
            DisplayMenuItemListLanguage.Enabled = False
            ' The list stays disabled and unselected unless at least one country is added below,
            ' which also covers the missing-store exit and any exception during the rebuild.
            DisplayMenuItemListLanguage.SelectedItem = Nothing

            ' Clearing list's default content value.
            DisplayMenuItemListLanguage.Items.Clear()

            ' Managing the case of language fail loading
            If LanguageMgnt.currentLanguage Is Nothing Then Exit Sub

            ' Var for storing index.
            Dim currentIndex As Integer = 0
            ' currentIndex stays 0 when no country equals currentCountry, so selectDefault then
            ' falls back to the first entry.
            Dim tempIndex As Integer = 0

            ' Sorting data list in order to display it.
            ' First loop to find the current selected country index.
            For Each aCountry As String In LanguageMgnt.currentLanguage.GetCountries
                ' Items.Add returns the position where the item actually landed, so currentIndex
                ' stays correct even if the list orders its items.
                tempIndex = DisplayMenuItemListLanguage.Items.Add(aCountry)
                ' If selected country.
                If LanguageMgnt.currentLanguage.currentCountry = aCountry Then
                    currentIndex = tempIndex
                End If
            Next

            ' If at least one country is loaded.
            If DisplayMenuItemListLanguage.Items.Count > 0 Then
                ' Enabling GUI to disable (select).
                DisplayMenuItemListLanguage.Enabled = True

                ' If default value loading is necessary. 
                If selectDefault Then
                    ' Select the current country.
                    DisplayMenuItemListLanguage.SelectedIndex = currentIndex
                Else
                    ' Else selecting the same as the countrySelected before refreshing.
                    If Len(DisplayMenuItemListLanguage.Tag.ToString) >= 0 Then
                        ' The previous selection is matched by display text against Tag, and the
                        ' first match wins. Example: "English" was selected before the refresh and
                        ' now sits at index 0 instead of 1; it is still re-selected by name.
                        For Each aCountry As Object In DisplayMenuItemListLanguage.Items
                            If aCountry.ToString = DisplayMenuItemListLanguage.Tag.ToString Then
                                DisplayMenuItemListLanguage.SelectedItem = aCountry
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' If previous selected country, has not able to be selected.
                If DisplayMenuItemListLanguage.SelectedItem Is Nothing Then DisplayMenuItemListLanguage.SelectedIndex = 0
            End If

        Catch ex As Exception
            ' A failure here can leave the list cleared or disabled; the error is only queued.
            ErrorListMgnt.addError("Instant- unable to set default language list." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ' This allows to administrate special Activities Bases management.
    Private Sub SetActivityButtons()
        ' Administrators get label 75, a visible user-add button and the shared Activities.xml
        ' file. Every other user gets label 76 followed by their login, a hidden add button and a
        ' file named after that login.
        Try
            If modeAdministrator Then
                ActivityBaseLabel.Text = LanguageMgnt.GetMessage(75, Nothing)
                ActivityBaseLabel.Enabled = True
                ActivityBaseSeparator2.Visible = True
                ActivityBaseButtonUserAdd.Visible = True
                ' defaultMainDir is joined by plain concatenation, so it must already end with a
                ' path separator for the file to land inside that folder.
                defaultActivityBase = defaultMainDir & "Activities.xml"
            Else
                ' A missing credential is built as three "]|["-separated fields: login, an empty
                ' second field, then "machine:domain/user". Example:
                ' "user1]|[]|[HOST:DOMAIN/user1". The second field is the one isRightToChangeList
                ' passes to CheckUserCredentials.
                If Len(currentCredential) <= 0 Then _
                    currentCredential = AppMgnt.GetUserName & "]|[]|[" & Environment.MachineName & ":" & Environment.UserDomainName & "/" & Environment.UserName

                ' Field 0 of the credential, the login, is shown after label 76, e.g. "… : user1".
                ActivityBaseLabel.Text = LanguageMgnt.GetMessage(76, Nothing) & " : " & Split(currentCredential, "]|[")(0).ToString
                ActivityBaseLabel.Enabled = True
                ActivityBaseSeparator2.Visible = False
                ActivityBaseButtonUserAdd.Visible = False
                ' The per-user file is defaultMainDir, then ActivityLabel, then the login, then
                ' ".xml", so two users with different logins never share an activity file.
                defaultActivityBase = defaultMainDir & ActivityLabel & Split(currentCredential, "]|[")(0).ToString & ".xml"
            End If
        Catch ex As Exception
            ' If setting up the controls fails, the label and button states and
            ' defaultActivityBase may be left partly updated; the error is only queued.
            ErrorListMgnt.addError("Instant- setting admin activity buttons operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub


    ' This returns a boolean that indicates if the current use have the right to display and to change of any existing list.
    Private Function isRightToChangeList() As Boolean
        ' Administrators always get True at once. Other users first have the main database
        ' reloaded if its file changed on disk. They then need valid credentials and a non-blank
        ' third field in currentRights. Every other path, including exceptions, returns False.
        isRightToChangeList = False

        Try
            If modeAdministrator Then
                isRightToChangeList = True
                Exit Function
            End If

            ' GetFileDates fills this three-slot array for defaultDataBase. Only slot 2 is
            ' compared afterwards, against datesDatabase(2).
            Dim theDate(2) As Date
            theDate(0) = Nothing
            theDate(1) = Nothing
            theDate(2) = Nothing
            LibraryGlobal.FileSystem.GetFileDates(theDate, defaultDataBase)
            If IsDate(theDate(2)) Then
                ' CompareTo below zero means the held date is older than the file's. Example: held
                ' 10:00, file 10:05, so the database is reloaded before rights are checked, so the
                ' rights come from the current file.
                If datesDatabase(2).CompareTo(theDate(2)) < 0 Then
                    logIt("Reloading main database to refresh content... " & theDate(2).ToString)
                    ' A failed reload logs message 37 followed by the database path and returns
                    ' False, denying the right.
                    If Not LoadMainDatabaseToTree() Then
                        logIt(LanguageMgnt.GetFormMessage(theFormName, 37, Nothing) & defaultDataBase)
                        Exit Function
                    End If
                End If
            End If

            ' Fields 0 and 1 of currentCredential go to CheckUserCredentials. A credential with
            ' fewer than two fields makes the index raise, which the Catch turns into a False
            ' result.
            If CheckUserCredentials(Split(currentCredential, "]|[")(0), Split(currentCredential, "]|[")(1)) Then
                ' currentRights uses the same "]|[" separator, and only its third field decides.
                ' Example: "a]|[b]|[x" gives True; "a]|[b]|[ " and "a]|[b" give False.
                If Len(Trim(currentRights)) > 0 Then
                    Dim tempSplit As String() = Split(currentRights, "]|[")
                    If tempSplit.Length >= 3 Then
                        If Len(Trim(tempSplit(2))) > 0 Then
                            isRightToChangeList = True
                            Exit Function
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception during the reload, the credential check or the split is queued, and
            ' the function returns False.
            ErrorListMgnt.addError("Instant- checking current user rights operation failed" & "|" & ex.Message, False, False)
        End Try
    End Function

End Class
