Option Strict Off
Option Explicit On

#Disable Warning BC42105 ' La fonction ne donne pas la valeur de tous les chemins de code
#Disable Warning BC42106 ' Certains chemins d'accès dans la procédure Function ne donnent pas de valeur
Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

#Region "Default Message [English] & [French]"

        ''' <summary>
        ''' Add default English & French messages in base for more used labels.
        ''' </summary>
        Private Sub AddDefaultMessage(Optional updateMsg As Boolean = False)

            ' French entries are written under DefaultCountryName first, then English entries
            ' under DefaultCountryEN. With updateMsg False, the default, only missing entries are
            ' added. With True, existing texts are replaced, except where a call passes a fixed
            ' True or False as its last argument. A single Try covers both languages. An exception
            ' from any call skips every call after it, including the whole English block when it
            ' happens in the French one. Calls already made are not undone here.
            Try

                ' sCountry selects the language for every call that follows until it is reassigned
                ' for the English block. Each entry set under French should have a partner in the
                ' English block with the same key (message id, class or form number, or control
                ' name), so both languages cover the same set.
                Dim sCountry As String = String.Empty
                '=============================================================================
                'French messages
                sCountry = DefaultCountryName
                '-By Ids & Content-
                'Common Message
                SetMessage(1, "Entrez la Langue de la base des messages :", sCountry, updateMsg)
                ' Several messages are near duplicates in meaning, for example ids 2 and 7. They
                ' are separate entries, and each id can be translated on its own.
                SetMessage(2, "Désignation d'une Langue", sCountry, updateMsg)
                ' Id 3 is stored only under the language held in sCountry at this point, French.
                ' The English block sets id 3 again with its own wording, and a change to this
                ' text does not reach that English entry.
                SetMessage(3, "Modifiez l'élément sélectionné", sCountry, updateMsg)
                ' Id 4 is the single word for language, while ids 2 and 7 name the act of
                ' designating one. All three stay separate entries even where their meanings
                ' overlap.
                SetMessage(4, "Langage", sCountry, updateMsg)
                ' Ids 5 and 10 are paired titles, one for writing data and one for reading it.
                ' Their English partners at the same numbers keep that pairing.
                SetMessage(5, "Enregistrement de Données", sCountry, updateMsg)
                ' French texts put a space before a colon or a question mark, as in "Labels :"
                ' here, and the English partners do not. Edits should keep the convention of the
                ' language being edited, because callers show the stored spacing as it is.
                SetMessage(6, "Entrez le nom du pays de la langue des Labels :", sCountry, updateMsg)
                SetMessage(7, "Désignation d'une langue", sCountry, updateMsg)
                SetMessage(8, "Première utilisation", sCountry, updateMsg)
                ' Ids 9, 12, 17 and 18 are deletion confirmations of different scope: all
                ' information, every row of a table, one item, and the selected items. Each scope
                ' has its own id and its own wording.
                SetMessage(9, "Confirmez-vous la suppression complète des informations ?", sCountry, updateMsg)
                SetMessage(10, "Lecture de Données", sCountry, updateMsg)
                ' Ids 11 and 13 both concern table headers: 11 asks whether to add them, and 13
                ' asks whether they must be taken into account. Id 122 further down is a longer
                ' variant that also names the semicolon column separator.
                SetMessage(11, "Souhaitez-vous ajouter l'entête du tableau ?", sCountry, updateMsg)
                SetMessage(12, "Confirmez-vous la suppression de tous les éléments du tableau ?", sCountry, updateMsg)
                SetMessage(13, "Est-il nécessaire de prendre en compte les entêtes ?", sCountry, updateMsg)
                ' Ids 14, 16 and 27 are chooser captions. 14 and 16 read as titles, while 27 is a
                ' full sentence ending with a period, a difference the English block keeps.
                SetMessage(14, "Sélection d'un dossier", sCountry, updateMsg)
                SetMessage(15, "Répondez à la question", sCountry, updateMsg)
                SetMessage(16, "Sélection d'un fichier sur le disque dur", sCountry, updateMsg)
                SetMessage(17, "Confirmez-vous la suppression de l'élément ?", sCountry, updateMsg)
                ' Id 18 covers one or several selected elements in a single text, so there is no
                ' separate singular and plural id to choose between.
                SetMessage(18, "Confirmez-vous la suppression du ou des éléments sélectionnés ?", sCountry, updateMsg)
                ' File filter texts follow the Windows Forms FileDialog.Filter layout
                ' "description|patterns". Only the part before the pipe is display text and may be
                ' translated. The part after it selects the files, with several patterns separated
                ' by semicolons. A filter without the pipe, or with an odd number of
                ' pipe-separated parts, is rejected with an ArgumentException when assigned to a
                ' dialog.
                SetMessage(19, "Format TSV - tabulation (*.tsv)|*.tsv", sCountry, updateMsg)
                ' Each filter entry holds exactly one description and one pattern list, two
                ' pipe-separated parts, which gives a single choice in a file dialog. Joining id
                ' 23 and id 22 with a pipe gives four parts and two choices, CSV first and all
                ' files second.
                SetMessage(20, "Fichier Texte (*.txt)|*.txt", sCountry, updateMsg)
                ' The part after the pipe holds three patterns, *.png, *.jpg and *.gif, separated
                ' by semicolons. A file dialog given this filter lists files that match any one of
                ' them.
                SetMessage(21, "Fichier Image (*.png,*.jpg,*.jpg)|*.png;*.jpg;*.gif", sCountry, updateMsg)
                ' The pattern *.* lists all files in a Windows file dialog, so id 22 needs no
                ' other pattern after the pipe.
                SetMessage(22, "Tous les fichiers (*.*)|*.*", sCountry, updateMsg)
                SetMessage(23, "Format CSV - point virgule (*.csv)|*.csv", sCountry, updateMsg)
                SetMessage(24, "Fichier Xml (*.xml)|*.xml", sCountry, updateMsg)
                SetMessage(25, "Programme (*.exe)|*.exe", sCountry, updateMsg)
                ' Id 26 is the caption for saving to a file, the counterpart of the chooser
                ' captions 14 and 16 for picking a folder or a file.
                SetMessage(26, "Enregistrer les données dans un fichier", sCountry, updateMsg)
                SetMessage(27, "Sélection du répertoire que vous souhaitez utiliser.", sCountry, updateMsg)
                ' These two entries hold .NET custom date format patterns, not wording, and carry
                ' the same value in both languages. Each letter is a format token: MM is the month
                ' while mm would be minutes, so editing them as text changes the pattern.
                SetMessage(msgDATE_FORMAT1, "yyyy-MM-dd", sCountry, updateMsg)
                ' dd-MM-yyyy is the same ten characters in another order: two-digit day, hyphen,
                ' two-digit month, hyphen, four-digit year. Texts made with yyyy-MM-dd sort in
                ' date order as plain strings, while texts made with this one do not.
                SetMessage(msgDATE_FORMAT2, "dd-MM-yyyy", sCountry, updateMsg)
                ' msgADD through msgSEARCH each store one verb, usable as a generic caption.
                ' Control captions further down such as Ajouter on ButtonAddWindow are distinct
                ' entries under control keys, so changing msgADD leaves them as they are.
                SetMessage(msgADD, "Ajouter", sCountry, updateMsg)
                SetMessage(msgCHANGE, "Modifier", sCountry, updateMsg)
                SetMessage(msgDELETE, "Supprimer", sCountry, updateMsg)
                SetMessage(msgCLOSE, "Fermer", sCountry, updateMsg)
                ' msgCLOSE and msgCANCEL carry different words, Fermer and Annuler. The window's
                ' ButtonCancel further down is captioned Fermer through its own control entry, not
                ' through either constant.
                SetMessage(msgCANCEL, "Annuler", sCountry, updateMsg)
                SetMessage(msgDUPLICATE, "Dupliquer", sCountry, updateMsg)
                SetMessage(msgSELECT, "Sélectionner", sCountry, updateMsg)
                ' msgIMPORT and msgEXPORT have matching words on several tabs, Importer and
                ' Exporter, but each tab button stores its caption separately under its control
                ' name.
                SetMessage(msgIMPORT, "Importer", sCountry, updateMsg)
                SetMessage(msgEXPORT, "Exporter", sCountry, updateMsg)
                SetMessage(msgSEARCH, "Rechercher", sCountry, updateMsg)
                ' Literal ids and the msg* constants above are passed as the same first argument
                ' of SetMessage, so they share one id space. A new literal id equal to the value
                ' of one of those constants would address that constant's entry.
                SetMessage(40, "Le fichier n'est pas dans le dossier de la Base principale :", sCountry, updateMsg)
                ' Ids 40 and 41 form a pair. Id 40 ends with a colon, leaving the detail to follow
                ' it. Id 41 asks whether to copy the file and recommends Yes inside the text
                ' itself.
                SetMessage(41, "Souhaitez-vous la copie du fichier (Oui est recommandé) dans le dossier de la Base principale ?", sCountry, updateMsg)
                ' Ids 42 to 44 are single plural nouns naming data sets. Id 43 is spelled the same
                ' in French and English but is still stored once per language.
                SetMessage(42, "Codes Postaux", sCountry, updateMsg)
                SetMessage(43, "Contacts", sCountry, updateMsg)
                SetMessage(44, "Sociétés", sCountry, updateMsg)
                ' Id 45 asks to confirm clearing the address input fields. Id 46 ends with a colon
                ' ahead of a choice among postal codes found for one city.
                SetMessage(45, "Confirmez-vous l'effacement des champs de saisie Adresse ?", sCountry, updateMsg)
                SetMessage(46, "Plusieurs choix sont disponibles avec la ville, sélectionnez le code postal à utiliser :", sCountry, updateMsg)
                ' Id 47 is a wait message ending with an ellipsis. It has no placeholder, so any
                ' progress detail would have to be appended after it.
                SetMessage(47, "Traitement en cours, merci de patienter...", sCountry, updateMsg)
                ' Ids 48 and 49 are paired prompts, one for the text to search and one for its
                ' replacement. Both end with a colon in each language.
                SetMessage(48, "Rechercher le texte :", sCountry, updateMsg)
                SetMessage(49, "Remplacer par :", sCountry, updateMsg)
                ' Ids 50 to 55 are size units in ascending order, from 50 for bytes to 55 for
                ' petabytes. The English block uses the same ids in the same order.
                SetMessage(50, "octets", sCountry, updateMsg)
                ' French unit symbols use octets and the Ko, Mo, Go, To, Po forms, and English
                ' uses Bytes, KB and so on. A lookup by id gets the symbol of the chosen language
                ' while the id-to-unit order stays fixed.
                SetMessage(51, "Ko", sCountry, updateMsg)
                SetMessage(52, "Mo", sCountry, updateMsg)
                SetMessage(53, "Go", sCountry, updateMsg)
                SetMessage(54, "To", sCountry, updateMsg)
                SetMessage(55, "Po", sCountry, updateMsg)
                ' msgREPLACE holds the verb for the replace action. It sits beside the search and
                ' replace prompts 48 and 49 but is a separate entry from them.
                SetMessage(msgREPLACE, "Remplacer", sCountry, updateMsg)
                ' Same "description|patterns" layout as ids 19 to 25: translate only the part
                ' before the pipe.
                SetMessage(60, "Fichier Xslt (*.xslt)|*.xslt", sCountry, updateMsg)
                ' Ids 60 to 66 name seven more file types with a single pattern each. Ids 67 to 69
                ' are not set, so the next entries start at 70.
                SetMessage(61, "Fichier Html (*.html)|*.html", sCountry, updateMsg)
                SetMessage(62, "Fichier de Script de Ressources Texte (*.rc)|*.rc", sCountry, updateMsg)
                SetMessage(63, "Fichier INI (*.ini)|*.ini", sCountry, updateMsg)
                SetMessage(64, "Fichier Php (*.php)|*.php", sCountry, updateMsg)
                SetMessage(65, "Fichier LNG (*.lng)|*.lng", sCountry, updateMsg)
                ' Id 66 closes the second filter range. Like the others, it has one description
                ' and one pattern, so it can be joined with other filter ids into a longer list.
                SetMessage(66, "Fichier Xsl (*.xsl)|*.xsl", sCountry, updateMsg)
                ' Ids 70 and 71 hold the Yes and No words as ordinary messages, translated like
                ' any other entry.
                SetMessage(70, "Oui", sCountry, updateMsg)
                ' Ids 73 and 74 are not set in either language block, so this method writes no
                ' default for them.
                SetMessage(71, "Non", sCountry, updateMsg)
                ' The French text of id 72 ends with the preposition de and expects a name after
                ' it, while the English About stands alone.
                SetMessage(72, "À propos de", sCountry, updateMsg)
                ' Ids 75 and 76 name two user roles, administrator and user, as plain nouns.
                SetMessage(75, "Administrateur", sCountry, updateMsg)
                SetMessage(76, "Utilisateur", sCountry, updateMsg)
                ' The [BR] marker sits at the same places in the French and English versions of
                ' each text. Translations are expected to keep it as written rather than replace
                ' it with a real line break.
                SetMessage(77, "Confirmez-vous l'initialisation de la base des Labels et Messages ?[BR]Cela signifie un remplacement complet des Labels actuels par ceux de base.", sCountry, updateMsg)
                ' Id 78 is a short status text for something that is not available. It is the last
                ' of the low ids before id 100.
                SetMessage(78, "Non disponible", sCountry, updateMsg)
                ' Id 100 has identical text in both language blocks, so a change must be made in
                ' both.
                SetMessage(100, "www.vendor.example", sCountry, updateMsg)
                ' Ids 101 to 121 are not set here. Id 122 states that header columns are separated
                ' by semicolons.
                SetMessage(122, "Souhaitez-vous ajouter les entêtes du tableau ? (colonnes séparées par des points-virgules)", sCountry, updateMsg)
                ' Id 123 is a yes/no question asked before an import, about emptying the grid
                ' first.
                SetMessage(123, "Souhaitez-vous vider le tableau avant l'importation ?", sCountry, updateMsg)

                '-By String-
                'Class management
                SetClassTitle(InfoLabel, "Label Langage", sCountry, True, updateMsg)
                ' Class messages are keyed by InfoLabel plus a number. The English block repeats
                ' numbers 1 to 8 for the same meanings.
                SetClassMessage(InfoLabel, 1, "Initialisation en cours de la base des Labels et Messages...", sCountry, True, updateMsg)
                ' Class messages 1, 2, 4 and 8 end with an ellipsis and read as progress texts for
                ' initialising, saving and loading the base. Message 3 instead ends with a colon
                ' and a space.
                SetClassMessage(InfoLabel, 2, "Sauvegarde en cours des Labels et Messages dans la base. Patientez un long moment...", sCountry, True, updateMsg)
                ' The trailing space lets a file name be appended directly. Appending data.lng
                ' gives "Ouverture fichier : data.lng" here and "Open file: data.lng" in English,
                ' with no extra separator needed.
                SetClassMessage(InfoLabel, 3, "Ouverture fichier : ", sCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 4, "Chargement de la base de messages...", sCountry, True, updateMsg)
                ' Messages 5, 6 and 7 keep the words APPLICATION, FORM and CLASS in capitals and
                ' untranslated in both languages, naming the three kinds of language data being
                ' updated.
                SetClassMessage(InfoLabel, 5, "Mise à jour des données de langage APPLICATION.", sCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 6, "Mise à jour des données de langage FORM.", sCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 7, "Mise à jour des données de langage CLASS.", sCountry, True, updateMsg)
                ' Class message 8 is the last French class entry. The English block sets numbers 1
                ' to 8 again under the same InfoLabel key.
                SetClassMessage(InfoLabel, 8, "Enregistrement des Messages & Labels dans le fichier de la base...", sCountry, True, updateMsg)

                'Form management
                SetFormTitle(DialogFormName, "Langue et Labels", sCountry, True, updateMsg)
                ' Form messages are keyed by DialogFormName plus a number, here 1 to 22. The
                ' English block uses the same numbers for the same meanings.
                SetFormMessage(DialogFormName, 1, "Vos modifications générales n'ont pas été enregistrées,[BR]souhaitez-vous poursuivre et les perdre ?", sCountry, True, updateMsg)
                ' Form message 2 ends with a colon and a space, the form used by French for a
                ' prompt followed by a choice.
                SetFormMessage(DialogFormName, 2, "Sélection d'une Langue :", sCountry, True, updateMsg)
                ' Messages 3 and 4 ask about duplicating labels into a new language and about
                ' renaming the current one, the two actions named in the tips of
                ' ButtonChangeCountry and ButtonRenameCountry.
                SetFormMessage(DialogFormName, 3, "Souhaitez-vous dupliquer les labels vers une nouvelle langue ?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 4, "Souhaitez-vous renommer la langue courante ?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 5, "Souhaitez-vous effectuer un nouvel ajout ?", sCountry, True, updateMsg)
                ' Message 6 ends with a colon and a space so that a language name can follow
                ' directly, as in "…base des Messages : " followed by that name.
                SetFormMessage(DialogFormName, 6, "La Langue validée n'est pas encore connue de la base des Messages : ", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 7, "Vous avez modifié le contenu d'un des tableaux,[BR]souhaitez-vous valider les modifications avant de poursuivre ?", sCountry, True, updateMsg)
                ' Message 8 confirms making the current language the default, the action the tip
                ' of ButtonSetCountry describes.
                SetFormMessage(DialogFormName, 8, "Confirmez-vous l'utilisation de la langue courante, comme la langue par défaut ?", sCountry, True, updateMsg)
                ' Message 9 holds one [BR] between the question and the warning that saving takes
                ' several minutes. The English text keeps the same single marker.
                SetFormMessage(DialogFormName, 9, "Souhaitez-vous enregistrer dans le fichier Source l'ensemble des Messages et Labels ?[BR]Attention cette opération peut durer plusieurs minutes.", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 10, "Confirmez-vous la suppression définitive de tous les Messages et Labels de la langue courante ?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 11, "Vous vennez de supprimer la langue de base.[BR]Une initialisation avec les messages et labels par défaut est réalisée.", sCountry, True, updateMsg)
                ' Messages 12 and 13 confirm deleting all data of a table and all messages of the
                ' selected class. Message 10 above covers the whole current language.
                SetFormMessage(DialogFormName, 12, "Confirmez-vous la suppression définitive de toutes les données du tableau ?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 13, "Confirmez-vous la suppression définitive de tous les Messages de la Classe sélectionnée ?", sCountry, True, updateMsg)
                ' Message 14 prompts for a new window category name and ends with a colon. The tip
                ' of ButtonAddWindow describes adding such a category.
                SetFormMessage(DialogFormName, 14, "Entrez le nom de la nouvelle catégorie Ecran :", sCountry, True, updateMsg)
                ' Message 15 ends with a colon and a space because a count follows it. A table
                ' with 8421 characters would read "…hors colonne Identifiant : 8421".
                SetFormMessage(DialogFormName, 15, "Nombre de caractères dans le tableau hors colonne Identifiant : ", sCountry, True, updateMsg)
                ' Message 16 asks to confirm translating every text of the table except the ID
                ' column, the same scope that message 15 counts characters for.
                SetFormMessage(DialogFormName, 16, "Confirmez-vous la traduction de tous les textes du tableau (hors colonne Identifiant), via le service en ligne Microsoft Bing Translator ?", sCountry, True, updateMsg)
                ' The dialog's BingTranslateSelectedCells reads messages 17 and 18 under its own
                ' form name and joins them as 17, "[BR][BR]", 18 and then the translated character
                ' count. With the two markers already in 17, that prompt holds four [BR] markers.
                SetFormMessage(DialogFormName, 17, "Une erreur s'est produite durant la traduction des textes.[BR]Il est possible que seule une partie des textes soit traduite.[BR]Confirmez-vous l'importation des textes dans le tableau ?", sCountry, True, updateMsg)
                ' Message 18 ends with a colon and a space because the count is appended directly.
                ' A count of 1250 gives "Nombre de caractères traduits : 1250" here and "Number of
                ' translated characters: 1250" in English.
                SetFormMessage(DialogFormName, 18, "Nombre de caractères traduits : ", sCountry, True, updateMsg)
                ' The dialog's BingTranslateText reads message 19 under its own form name and
                ' appends two vbCrLf line breaks and then the text to translate. This question
                ' therefore needs no trailing space or [BR].
                SetFormMessage(DialogFormName, 19, "Confirmez-vous la traduction du texte suivant, via le service en ligne Microsoft Bing Translator ?", sCountry, True, updateMsg)
                ' Message 20 warns that a changed table was not validated. The dialog holds change
                ' flags for its application, window and class grids.
                SetFormMessage(DialogFormName, 20, "Attention, au moins un tableau modifié n'a pas été validé dans la base. [BR]Souhaitez-vous continuer sans prendre en compte les changements ?", sCountry, True, updateMsg)
                ' Message 21 ends with a colon and a space so that the missing language name can
                ' follow it directly.
                SetFormMessage(DialogFormName, 21, "Importation impossible des données du fichier sélectionné. [BR]Sa base de messages et labels ne contient pas la langue courante : ", sCountry, True, updateMsg)
                ' Message 22 carries two [BR] markers, splitting it into three sentences. The
                ' English version has the same count.
                SetFormMessage(DialogFormName, 22, "Certaines lignes, comme celle-ci, ne peuvent être supprimées ou modifiées : mode Lecture Uniquement. [BR]La non traduction et la mauvaise traduction n'ont pas d'incidence sur leur utilisation. [BR]L'interdiction concerne des valeurs mises à jour par des choix liés au logiciel.", sCountry, True, updateMsg)
                'Form setting
                SetControlText(DialogFormName, "CountryMainLabel", "Langue (pays) :", sCountry, True, False)
                ' Control entries are keyed by the control name as a plain string, which the
                ' compiler does not check against the dialog. Renaming a control on the form
                ' requires changing its string here, in both language blocks, for both its text
                ' and its tip.
                SetControlText(DialogFormName, "CountryTitleLabel", "Titre :", sCountry, True, updateMsg)
                ' CountryDisplay is given an empty text in both languages. The entry still exists,
                ' and the control also gets a tip in the tip section below.
                SetControlText(DialogFormName, "CountryDisplay", "", sCountry, True, updateMsg)
                ' ButtonApplyInformationChange is captioned Valider. The tab-level apply buttons
                ' further down use the same word under their own keys, so each caption can change
                ' on its own.
                SetControlText(DialogFormName, "ButtonApplyInformationChange", "Valider", sCountry, True, updateMsg)
                ' This caption is an entry separate from msgSELECT, although both mean select.
                ' Changing one leaves the other untouched.
                SetControlText(DialogFormName, "ButtonSetCountry", "Selectionner", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonRenameCountry", "Renommer", sCountry, True, updateMsg)
                ' ButtonChangeCountry is captioned with the single verb Changer, while its tip
                ' further down covers both switching language and copying the current one into a
                ' new language.
                SetControlText(DialogFormName, "ButtonChangeCountry", "Changer", sCountry, True, updateMsg)
                ' ButtonDeleteCountry has a one-word caption. Its tip further down states the full
                ' scope, every message and label of the current language.
                SetControlText(DialogFormName, "ButtonDeleteCountry", "Supprimer", sCountry, True, updateMsg)
                ' ButtonMergeDatabase is captioned Fusionner. Its tip says it merges the current
                ' base with another one.
                SetControlText(DialogFormName, "ButtonMergeDatabase", "Fusionner", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportCountry", "Exporter", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportCountry", "Importer", sCountry, True, updateMsg)
                ' The caption Bing Configuration is the same text in French and English, yet it is
                ' still stored once per language.
                SetControlText(DialogFormName, "ButtonBingConfigurationCountry", "Bing Configuration", sCountry, True, updateMsg)
                ' In Windows Forms control text, "&" marks the next letter as the keyboard access
                ' key and is not displayed. The chosen letter may differ between languages.
                SetControlText(DialogFormName, "ButtonBingConfigurationCountrySource", "Langue &Source : FR...", sCountry, True, updateMsg)
                ' The codes FR and EN are part of the stored caption text. Nothing in this method
                ' changes them when translation settings differ.
                SetControlText(DialogFormName, "ButtonBingConfigurationCountryDestination", "Langue &Destination : EN...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "CountryNoteLabel", "Note spécifique et description sur la Langue courante :", sCountry, True, updateMsg)
                ' DatabaseFileLabel names the file that records go to. Class message 8 announces
                ' saving Messages and Labels into the base file.
                SetControlText(DialogFormName, "DatabaseFileLabel", "Fichier de destination des enregistrements :", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseDateLabel", "Dates de Création et de Modification :", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseVersionLabel", "Version de la Base :", sCountry, True, updateMsg)
                ' The French statistics caption is a full sentence with no closing colon, while
                ' its English partner ends with one.
                SetControlText(DialogFormName, "DatabaseStatLabel", "Statistiques sur la Base pour la Langue courante (première colonne) et pour toutes les autres Langues (seconde colonne)", sCountry, True, updateMsg)
                ' StatNbTotalLabel and the five labels after it caption the statistic rows. Only
                ' the total row gets tips here, through LabelNbTotal and LabelNbTotalAll.
                SetControlText(DialogFormName, "StatNbTotalLabel", "Total de tous les Labels et Messages", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbApplicationLabel", "Messages Génériques - Application", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbMessageLabel", "Messages Spécifiques - Ecran", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbControlLabel", "Labels Bouton/Menu/Etc. - Ecran", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbTipLabel", "Tips Bouton/Menu/Etc. - Ecran", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbClassLabel", "Messages Spécifiques - Classe", sCountry, True, updateMsg)
                'Generic message tab
                SetControlText(DialogFormName, "TabPageApplication", "Message Genérique - Application", sCountry, True, updateMsg)
                ' Each of the application, message, control and class tabs has its own ToolLabel
                ' key ending with the tab's suffix. The window tab section sets none.
                SetControlText(DialogFormName, "ToolLabelApplication", "Textes génériques associés à l'application : message, alerte, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchApplication", "Rechercher", sCountry, True, updateMsg)
                ' The access letter is lower case here. Windows Forms access keys ignore case, so
                ' this button answers to Alt+A the same as an upper-case letter would.
                SetControlText(DialogFormName, "ButtonSearchAdvanceApplication", "Recherche &avancée...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceApplication", "&Remplacer...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateApplication", "WordReference Traduction", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateApplication", "Bing Traduction", sCountry, True, updateMsg)
                ' Within this tab section the access letters a, R, T, C and D are all different,
                ' one per button that marks one.
                SetControlText(DialogFormName, "ButtonBingTranslateAllApplication", "&Traduire tous les messages du tableau...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountApplication", "&Compter le nombre de caractères", sCountry, True, updateMsg)
                ' Preview and print captions are plain words with no access key, on every tab and
                ' in both languages.
                SetControlText(DialogFormName, "ButtonPreviewApplication", "Aperçu", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintApplication", "Imprimer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportApplication", "Exporter", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportApplication", "Importer", sCountry, True, updateMsg)
                ' Only the application, message and control tabs list an
                ' import-from-another-language button. The window and class tabs use Créer et
                ' Importer captions instead.
                SetControlText(DialogFormName, "ButtonImportApplicationOtherLanguage", "&Depuis une autre langue...", sCountry, True, updateMsg)
                ' Apply buttons are captioned on the application, window and class tabs. The
                ' message and control tab sections list none.
                SetControlText(DialogFormName, "ButtonApplyApplicationChange", "Valider", sCountry, True, updateMsg)
                ' Grid column headers are stored as control texts keyed by the column name, in the
                ' same way as buttons and labels.
                SetControlText(DialogFormName, "ColIdApp", "# Id", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageApp", "Message", sCountry, True, updateMsg)
                'Specific window message tab
                SetControlText(DialogFormName, "TabPageWindow", "Message, Label et Tip - Ecran", sCountry, True, updateMsg)
                ' The window tab section has delete, rename, add, import and apply captions but no
                ' search or translate buttons of its own.
                SetControlText(DialogFormName, "ButtonDeleteWindow", "Supprimer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeWindow", "Renommer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddWindow", "Ajouter", sCountry, True, updateMsg)
                ' Créer et Importer is shared by the window and class tabs under two keys,
                ' ButtonImportWindowLanguage and ButtonImportClassLanguage.
                SetControlText(DialogFormName, "ButtonImportWindowLanguage", "Créer et Importer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyWindow", "Valider", sCountry, True, updateMsg)
                ' WindowNameLabel and WindowTitleLabel end with a space and a colon, as do
                ' ClassNameLabel and ClassTitleLabel on the class tab.
                SetControlText(DialogFormName, "WindowNameLabel", "Nom Fenêtre :", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "WindowTitleLabel", "Titre Fenêtre :", sCountry, True, updateMsg)
                'Common message tab
                SetControlText(DialogFormName, "TabPageMessage", "Message", sCountry, True, updateMsg)
                ' ToolLabelMessage describes texts not tied directly to the interface.
                ' ToolLabelControl further down covers texts tied to graphical elements.
                SetControlText(DialogFormName, "ToolLabelMessage", "Textes non associés directement à l'interface graphique : message, alerte, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchMessage", "Rechercher", sCountry, True, updateMsg)
                ' The message tab repeats the application tab's captions word for word, apart from
                ' the translate-all caption and the apply button it does not have.
                SetControlText(DialogFormName, "ButtonSearchAdvanceMessage", "Recherche &avancée...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceMessage", "&Remplacer...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateMessage", "WordReference Traduction", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateMessage", "Bing Traduction", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllMessage", "&Traduire tous les Messages...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountMessage", "&Compter le nombre de caractères", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewMessage", "Aperçu", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintMessage", "Imprimer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportMessage", "Exporter", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessage", "Importer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessageOtherLanguage", "&Depuis une autre langue...", sCountry, True, updateMsg)
                ' The column keys listed under the message tab end in Window, not Message, so a
                ' key's suffix does not always match the tab section it sits in.
                SetControlText(DialogFormName, "ColIdWindow", "# Id", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageWindow", "Message", sCountry, True, updateMsg)
                'Control message tab
                SetControlText(DialogFormName, "TabPageControl", "Label & Tip", sCountry, True, updateMsg)
                ' The control tab section starts here, and its grid holds a label and a tip per
                ' entry.
                SetControlText(DialogFormName, "ToolLabelControl", "Textes associés à des éléments graphiques : bouton, menu, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchControl", "Rechercher", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceControl", "Recherche &avancée...", sCountry, True, updateMsg)
                ' Only the control tab lists buttons aimed at the ID column: search here and
                ' replace two lines below.
                SetControlText(DialogFormName, "ButtonSearchControlID", "Recherche &ID...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControl", "&Remplacer...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControlID", "Remplacer dans &Colonne ID...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateControl", "WordReference Traduction", sCountry, True, updateMsg)
                ' On the control tab the translate-all caption uses the noun Traduction, where the
                ' other tabs use the verb Traduire. Both keep T as the access letter.
                SetControlText(DialogFormName, "ButtonBingTranslateControl", "Bing Traduction", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllControl", "&Traduction de tous les textes du tableau...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountControl", "&Compter le nombre de caractères", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewControl", "Aperçu", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintControl", "Imprimer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportControl", "Exporter", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControl", "Importer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControlOtherLanguage", "&Depuis une autre langue...", sCountry, True, updateMsg)
                ' The control grid has three column keys, Id, Label and Tip, where the other grids
                ' have two. Its ID header is Id, without the # sign carried by ColIdApp and
                ' ColIdWindow.
                SetControlText(DialogFormName, "ColIdControl", "Id", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColLabelControl", "Label", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColTipControl", "Tip", sCountry, True, updateMsg)
                'Class message tab
                SetControlText(DialogFormName, "TabPageClass", "Message Spécifique - Classe", sCountry, True, updateMsg)
                ' The French class section starts with ButtonChangeClass. ButtonDeleteClass gets
                ' only a tip under French.
                SetControlText(DialogFormName, "ButtonChangeClass", "Renommer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddClass", "Ajouter", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClassLanguage", "Créer et Importer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyClass", "Valider", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassNameLabel", "Nom Classe :", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassTitleLabel", "Descriptif Classe :", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelClass", "Textes spécifiques dédiés à des fonctionnels de l'application : message, alerte, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchClass", "Rechercher", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceClass", "Recherche &avancée...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceClass", "&Remplacer...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateClass", "WordReference Traduction", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateClass", "Bing Traduction", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllClass", "&Traduire tous les messages du tableau...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountClass", "&Compter le nombre de caractères", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewClass", "Aperçu", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintClass", "Imprimer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportClass", "Exporter", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClass", "Importer", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdClass", "Id", sCountry, True, updateMsg)
                ' ColMessageClass is captioned Label although its key says Message, and the
                ' English block uses the same caption.
                SetControlText(DialogFormName, "ColMessageClass", "Label", sCountry, True, updateMsg)

                'Window bottom
                SetControlText(DialogFormName, "ButtonCancel", "Fermer", sCountry, True, updateMsg)
                ' ButtonRecord is captioned as saving, and its tip adds that it also closes the
                ' window. ButtonCancel is captioned Fermer, and its tip says it closes without
                ' validating changes.
                SetControlText(DialogFormName, "ButtonRecord", "Enregistrer", sCountry, True, updateMsg)

                '- Form tip
                SetControlTip(DialogFormName, "CountryDisplay", "La langue de classification des informations", sCountry, True, updateMsg)
                ' TitleTextBox, ButtonStatusError and LabelStatusInfo receive only tips. Neither
                ' block sets a caption for them.
                SetControlTip(DialogFormName, "TitleTextBox", "Le titre de la fênêtre des Messages, Labels et Tips", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonStatusError", "Affichage des erreurs survenues à l'exécution du programme...", sCountry, True, updateMsg)
                ' LabelStatusInfo is the label the dialog passes to BusyMgnt.Busy while a
                ' translation runs, and its tip presents it as an area for processing information.
                SetControlTip(DialogFormName, "LabelStatusInfo", "Zone d'affichage d'information sur le traitement logiciel en cours", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyInformationChange", "Validation des changements effectués sur le Titre et la Description.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonSetCountry", "Choisir la langue courante pour une utilisation par défaut dans l'application.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonRenameCountry", "Renommer la Langue courante.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeCountry", "Changer de langue ou copier celle courante dans une nouvelle langue.", sCountry, True, updateMsg)
                ' This tip names the same scope that form message 10 asks to confirm: every
                ' message and label of the current language.
                SetControlTip(DialogFormName, "ButtonDeleteCountry", "Supprimer tous les Messages et autres Labels de la langue courante.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonMergeDatabase", "Fusionne la base courante avec une autre.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportCountry", "Exporter tous les Messages et Labels de la langue en cours.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportCountry", "Importer une base de Messages et de Labels d'une langue.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingConfigurationCountry", "Configuration ID du service Microsoft Bing Translator", sCountry, True, updateMsg)
                ' LabelDateCreate and LabelDateChange get full-sentence tips here, while their
                ' English partners are single words under the same keys.
                SetControlTip(DialogFormName, "LabelDateCreate", "Date de Création de la Base.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelDateChange", "Date de Modification de la base.", sCountry, True, updateMsg)
                ' The version is split into a major and a minor identifier, with one tip for each.
                SetControlTip(DialogFormName, "TextVersionMajor", "Identifiant majeur de la version.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "TextVersionMinor", "Identifiant mineur de la version.", sCountry, True, updateMsg)

                ' LabelNbTotal is the current-language figure and LabelNbTotalAll the
                ' all-languages figure, in the same column order as the DatabaseStatLabel text
                ' above.
                SetControlTip(DialogFormName, "LabelNbTotal", "Total pour la Langue courante", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelNbTotalAll", "Total de toutes les Langues de la base", sCountry, True, updateMsg)

                'Generic message tab
                SetControlTip(DialogFormName, "ButtonSearchApplication", "Rechercher une chaine dans le tableau.", sCountry, True, updateMsg)
                ' On the application tab, tips are set for eight keys: search, WordReference,
                ' Bing, preview, print, export, import and apply. The advanced search, replace,
                ' translate-all and count buttons get a caption but no tip.
                SetControlTip(DialogFormName, "ButtonWRTranslateApplication", "Aide à la traduction du Message sélectionné.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateApplication", "Traduire la sélection via le service Microsoft Bing.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewApplication", "Aperçu avant impression.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintApplication", "Imprimer le tableau des Messages génériques.", sCountry, True, updateMsg)
                ' Export and import tips name the CSV format on each tab, in both languages.
                SetControlTip(DialogFormName, "ButtonExportApplication", "Exporter dans un fichier CSV.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportApplication", "Importer depuis un fichier CSV.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyApplicationChange", "Valider des changements effectués dans le tableau Message Générique", sCountry, True, updateMsg)
                'Specific window message tab
                SetControlTip(DialogFormName, "ButtonDeleteWindow", "Supprimer tous les Labels et Messages de la Fenêtre", sCountry, True, updateMsg)
                ' The window tab tips also cover WindowList, WindowNameLabelCount and WindowTitle.
                ' These have no caption entries, so they get only a tip from this method.
                SetControlTip(DialogFormName, "ButtonChangeWindow", "Changement du label de désignation de l'Ecran courant", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddWindow", "Ajout d'une nouvelle catégorie Message, Label et Tip de l'Ecran", sCountry, True, updateMsg)
                ' The import tips on the window and class tabs both start from another language
                ' and then create and import, matching their Créer et Importer captions.
                SetControlTip(DialogFormName, "ButtonImportWindowLanguage", "A partir d'une autre langue, Créer et Importer un Ecran avec ses Messages, Labels et Tips...", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyWindow", "Validation des changements effectués dans Message, Label et Tip de l'Ecran", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowList", "Liste des Fenêtres connues de l'application.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowNameLabelCount", "Nombre total d'Ecran(s).", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowTitle", "Titre affiché de la Fenêtre.", sCountry, True, updateMsg)
                'Common message tab
                SetControlTip(DialogFormName, "ButtonSearchMessage", "Rechercher une chaine dans le tableau.", sCountry, True, updateMsg)
                ' The message tab's WordReference tip names the site, while the application tab
                ' tip above does not. Each tip is a separate entry.
                SetControlTip(DialogFormName, "ButtonWRTranslateMessage", "Aide à la traduction de termes via WordReference.com pour le Message sélectionné.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateMessage", "Traduire la sélection via le service Microsoft Bing.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewMessage", "Aperçu avant impression.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintMessage", "Imprimer le tableau des Messages.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportMessage", "Exporter dans un fichier CSV.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportMessage", "Importer depuis un fichier CSV.", sCountry, True, updateMsg)
                'Control message tab
                SetControlTip(DialogFormName, "ButtonSearchControl", "Recherche une chaine dans le tableau.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateControl", "Aide à la traduction de termes via WordReference.com pour la sélection.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateControl", "Traduire la sélection via le service Microsoft Bing.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewControl", "Aperçu avant impression.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintControl", "Imprimer le tableau des Labels.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportControl", "Exporter dans un fichier CSV.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportControl", "Importer depuis un fichier CSV.", sCountry, True, updateMsg)
                'Class message tab
                SetControlTip(DialogFormName, "ButtonDeleteClass", "Supprimer tous les Messages de la Classe", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeClass", "Changement du label de désignation de la Classe courante", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddClass", "Ajout d'une nouvelle catégorie Message de la Classe", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClassLanguage", "A partir d'une autre langue, Créer et Importer une Classe avec ses Messages...", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyClass", "Validation des changements effectués sur la Classe", sCountry, True, updateMsg)
                ' ClassList, ClassNameLabelCount and ClassTitle mirror the window tab's list,
                ' count and title controls, and each receives a tip only.
                SetControlTip(DialogFormName, "ClassList", "Liste des Classes internes à l'application", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassNameLabelCount", "Nombre total de Classe(s)", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassTitle", "Descriptif indicatif de la Classe", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonSearchClass", "Rechercher une chaine dans le tableau.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateClass", "Aide à la traduction de termes via WordReference.com pour la sélection.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateClass", "Traduire la sélection via le service Microsoft Bing.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountClass", "&Compter le nombre de caractères", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewClass", "Aperçu avant impression.", sCountry, True, updateMsg)
                ' The class print tip says only Imprimer le tableau, while the print tips on the
                ' other tabs name the table they print.
                SetControlTip(DialogFormName, "ButtonPrintClass", "Imprimer le tableau.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportClass", "Exporter dans un fichier CSV.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClass", "Importer depuis un fichier CSV.", sCountry, True, updateMsg)

                'Window bottom
                SetControlTip(DialogFormName, "ButtonRecord", "Enregistre les modifications et ferme la fenêtre", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonCancel", "Ferme la fenêtre sans validation des éventuelles modifications", sCountry, True, updateMsg)

                '=============================================================================
                'English messages
                sCountry = DefaultCountryEN
                '-By Ids & Content-
                'Common Message
                SetMessage(1, "Enter database language labels:", sCountry, updateMsg)
                ' The English block sets the same numbered ids as the French block, in the same
                ' order, so reading the two side by side shows at once any id without a partner.
                SetMessage(2, "Language Setting", sCountry, updateMsg)
                SetMessage(3, "Change content of selected item", sCountry, updateMsg)
                SetMessage(4, "Language", sCountry, updateMsg)
                SetMessage(5, "Data Recording", sCountry, updateMsg)
                SetMessage(6, "Give the country or the language name for the labels:", sCountry, updateMsg)
                SetMessage(7, "Language name", sCountry, updateMsg)
                SetMessage(8, "First using", sCountry, updateMsg)
                SetMessage(9, "Do you confirm all information removing?", sCountry, updateMsg)
                SetMessage(10, "Data Reading", sCountry, updateMsg)
                SetMessage(11, "Do you want to add grid's headers?", sCountry, updateMsg)
                SetMessage(12, "Do you confirm the delete of all rows?", sCountry, updateMsg)
                SetMessage(13, "Does it necessary to process grid headers?", sCountry, updateMsg)
                SetMessage(14, "Choose a folder", sCountry, updateMsg)
                SetMessage(15, "Please, give an answer", sCountry, updateMsg)
                SetMessage(16, "Choose a file on hard disk", sCountry, updateMsg)
                SetMessage(17, "Do you confirm the item removing?", sCountry, updateMsg)
                SetMessage(18, "Do you confirm all selected items removing?", sCountry, updateMsg)
                ' For every filter id, 19 to 25 and 60 to 66, the part after the pipe is identical
                ' in both blocks, so a dialog lists the same files in either language. Only the
                ' descriptions differ, for example id 23 is Comma Separated Value here and point
                ' virgule in French.
                SetMessage(19, "Tabulation Separated Value (*.tsv)|*.tsv", sCountry, updateMsg)
                SetMessage(20, "Text file (*.txt)|*.txt", sCountry, updateMsg)
                SetMessage(21, "Image (*.png,*.jpg,*.jpg)|*.png;*.jpg;*.gif", sCountry, updateMsg)
                SetMessage(22, "All files (*.*)|*.*", sCountry, updateMsg)
                SetMessage(23, "Comma Separated Value (*.csv)|*.csv", sCountry, updateMsg)
                SetMessage(24, "Xml File (*.xml)|*.xml", sCountry, updateMsg)
                SetMessage(25, "Program (*.exe)|*.exe", sCountry, updateMsg)
                SetMessage(26, "Save data under a file", sCountry, updateMsg)
                SetMessage(27, "Select the directory you want to use.", sCountry, updateMsg)
                SetMessage(msgDATE_FORMAT1, "yyyy-MM-dd", sCountry, updateMsg)
                SetMessage(msgDATE_FORMAT2, "dd-MM-yyyy", sCountry, updateMsg)
                SetMessage(msgADD, "Add", sCountry, updateMsg)
                SetMessage(msgCHANGE, "Change", sCountry, updateMsg)
                SetMessage(msgDELETE, "Delete", sCountry, updateMsg)
                SetMessage(msgCLOSE, "Close", sCountry, updateMsg)
                SetMessage(msgCANCEL, "Cancel", sCountry, updateMsg)
                SetMessage(msgDUPLICATE, "Duplicate", sCountry, updateMsg)
                SetMessage(msgSELECT, "Select", sCountry, updateMsg)
                SetMessage(msgIMPORT, "Import", sCountry, updateMsg)
                SetMessage(msgEXPORT, "Export", sCountry, updateMsg)
                SetMessage(msgSEARCH, "Search", sCountry, updateMsg)
                ' Id 40 ends with a colon and no trailing space in both languages. Anything placed
                ' directly after it would need its own separator.
                SetMessage(40, "The file is not in the main Database folder:", sCountry, updateMsg)
                SetMessage(41, "Do you want to copy the file in the main Database folder? Yes is recommended", sCountry, updateMsg)
                SetMessage(42, "Postal Codes", sCountry, updateMsg)
                SetMessage(43, "Contacts", sCountry, updateMsg)
                SetMessage(44, "Companies", sCountry, updateMsg)
                SetMessage(45, "Do you confirm to clear all fiels of Address?", sCountry, updateMsg)
                SetMessage(46, "Several choices are found with the city name, please select one of them:", sCountry, updateMsg)
                ' Id 47 ends with an ellipsis, like the French text, and expects no value after
                ' it.
                SetMessage(47, "Working in progress, please wait...", sCountry, updateMsg)
                SetMessage(48, "Search text:", sCountry, updateMsg)
                SetMessage(49, "Replace by:", sCountry, updateMsg)
                ' The English size units run from Bytes at 50 to PB at 55, six ids in all, the
                ' same count and order as in French.
                SetMessage(50, "Bytes", sCountry, updateMsg)
                SetMessage(51, "KB", sCountry, updateMsg)
                SetMessage(52, "MB", sCountry, updateMsg)
                SetMessage(53, "GB", sCountry, updateMsg)
                SetMessage(54, "TB", sCountry, updateMsg)
                SetMessage(55, "PB", sCountry, updateMsg)
                ' Key msgREPLACE, given the English wording; the French block sets the same key.
                SetMessage(msgREPLACE, "Remplace", sCountry, updateMsg)
                SetMessage(60, "Xslt File (*.xslt)|*.xslt", sCountry, updateMsg)
                SetMessage(61, "Html File (*.html)|*.html", sCountry, updateMsg)
                SetMessage(62, "Text Resource Script File (*.rc)|*.rc", sCountry, updateMsg)
                SetMessage(63, "Ini File (*.ini)|*.ini", sCountry, updateMsg)
                SetMessage(64, "Php File (*.php)|*.php", sCountry, updateMsg)
                SetMessage(65, "LNG File (*.lng)|*.lng", sCountry, updateMsg)
                SetMessage(66, "Fichier Xsl (*.xsl)|*.xsl", sCountry, updateMsg)
                SetMessage(70, "Yes", sCountry, updateMsg)
                SetMessage(71, "No", sCountry, updateMsg)
                SetMessage(72, "About", sCountry, updateMsg)
                SetMessage(75, "Administrator", sCountry, updateMsg)
                SetMessage(76, "User", sCountry, updateMsg)
                ' Message 77 keeps a single [BR] between the question and the explanation that
                ' current labels are replaced by defaults.
                SetMessage(77, "Do you confirm to intilialize current Labels and Messages database?[BR]That means to replace all current Labels with default labels.", sCountry, updateMsg)
                SetMessage(78, "Not available", sCountry, updateMsg)
                SetMessage(100, "www.vendor.example", sCountry, updateMsg)
                SetMessage(122, "Do you want to add the grid's headers? (columns separated by semicolons)", sCountry, updateMsg)
                ' Id 123 is the last numbered English message. Ids 101 to 121 are unset in both
                ' languages.
                SetMessage(123, "Do you want to clear the grid before the import?", sCountry, updateMsg)

                '-By String-
                'Class management
                SetClassTitle(InfoLabel, "Language Labels", sCountry, True, True)
                ' This call and the next pass False, so these two English class messages are never
                ' replaced once stored, even with updateMsg True. Their French counterparts follow
                ' updateMsg, so after an update the two languages can hold texts of different age.
                SetClassMessage(InfoLabel, 1, "Initializing of Labels and Messages database from tables and lists...", sCountry, True, False)
                SetClassMessage(InfoLabel, 2, "Writing all Labels and Messages in database file. Please, wait a long time...", sCountry, True, False)
                ' From here the English class messages follow updateMsg again, like their French
                ' partners.
                SetClassMessage(InfoLabel, 3, "Open file: ", sCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 4, "Loading of Labels and Messages database...", sCountry, True, updateMsg)
                ' Messages 5 to 7 keep APPLICATION, FORM and CLASS in capitals, the same words as
                ' in the French texts.
                SetClassMessage(InfoLabel, 5, "Update language APPLICATION data.", sCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 6, "Update language FORM data.", sCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 7, "Update language CLASS data.", sCountry, True, updateMsg)
                SetClassMessage(InfoLabel, 8, "Saving Messages & Labels in file database...", sCountry, True, updateMsg)

                'Form management
                SetFormTitle(DialogFormName, "Language and Labels", sCountry, True, True)
                ' The English form title just before this line uses a fixed True. Every English
                ' form message from 1 to 22 follows updateMsg.
                SetFormMessage(DialogFormName, 1, "Your changes are not recorded,[BR]do you want to continue and lost it?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 2, "Language selection:", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 3, "Do you want to duplicate current labels to new language?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 4, "Do you want to rename current language?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 5, "Do you want to add a new language?", sCountry, True, updateMsg)
                ' Message 6 ends with a colon and a space, so a language name follows directly:
                ' "Language is unknow of database: " and then the name.
                SetFormMessage(DialogFormName, 6, "Language is unknow of database: ", sCountry, True, updateMsg)
                ' Message 7 keeps its single [BR] after the comma, as in French, so the line split
                ' falls at the same place in both languages.
                SetFormMessage(DialogFormName, 7, "You have changed the content of Messages,[BR]do you want to validate it before to continue?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 8, "Do you confirm the current language as the default?", sCountry, True, updateMsg)
                ' Message 9 holds one [BR] before the warning about the duration, matching the
                ' French text.
                SetFormMessage(DialogFormName, 9, "Do you want to record Messages and Labels in database file?[BR]Warning: this record process needs several minutes.", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 10, "Do you confirm to delete of all Messages and Labels for the current Language?", sCountry, True, updateMsg)
                ' Message 11 is two sentences joined by one [BR]. The second says the base is
                ' being rebuilt with the default messages and labels.
                SetFormMessage(DialogFormName, 11, "You just deleted default using language.[BR]Database is rebuilding with the default messages and labels.", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 12, "Do you confirm to delete all data of current table?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 13, "Do you confirm to delete all Messages for the selected Class?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 14, "Enter new Window category name:", sCountry, True, updateMsg)
                ' Message 15 ends with a colon and a space. A count of 8421 shows as "Number of
                ' characters for the table except the ID column: 8421".
                SetFormMessage(DialogFormName, 15, "Number of characters for the table except the ID column: ", sCountry, True, updateMsg)
                ' Message 16 excludes the ID column, the same exclusion that message 15 states
                ' just above.
                SetFormMessage(DialogFormName, 16, "Do you confirm the translation of all the texts of the table (except the ID column), with the online Microsoft Bing Translator service?", sCountry, True, updateMsg)
                ' In the dialog, any answer but Yes to the prompt built from this message leaves
                ' every cell unchanged. The question is worded so that Yes means importing the
                ' results.
                SetFormMessage(DialogFormName, 17, "Error on translation process.[BR]Some of texts could be translated and some other not.[BR]Do you confirm the result import in table?", sCountry, True, updateMsg)
                SetFormMessage(DialogFormName, 18, "Number of translated characters: ", sCountry, True, updateMsg)
                ' Message 19 is followed in the dialog by two vbCrLf line breaks and the text to
                ' translate, so it ends with the question mark and no separator.
                SetFormMessage(DialogFormName, 19, "Do you confirm the translation of the folowing text, with the online Microsoft Bing Translator service?", sCountry, True, updateMsg)
                ' Message 20 keeps one [BR] in English, as in French.
                SetFormMessage(DialogFormName, 20, "Warning, at least one changed table is not validated within Label & Message database.[BR]Do you confirm to continue without care modification?", sCountry, True, updateMsg)
                ' Message 21 ends with a colon and a space so that the missing language name can
                ' follow directly.
                SetFormMessage(DialogFormName, 21, "Unable to import data from selected file.[BR]Its messages and labels database does not contain current language: ", sCountry, True, updateMsg)
                ' The two ChrW(&H200B) characters are zero-width spaces. They do not show on
                ' screen but stay in the stored string, so its length, the character counts and
                ' any search or comparison over this message include them. The two lines are
                ' joined with & into one form message, number 22.
                SetFormMessage(DialogFormName, 22, "Some row, like this selected one, could not changed or deleted: Read Only mode. [BR]The bad translation has not incidence on software using. " &
                               "[BR]This prohibition concerns values updating " & ChrW(&H200B) & ChrW(&H200B) & "by software choice.", sCountry, True, updateMsg)
                'Form setting
                SetControlText(DialogFormName, "CountryMainLabel", "Language (country):", sCountry, True, False)
                ' CountryMainLabel just before this line passes a fixed False in both languages.
                ' This entry and the captions after it follow updateMsg.
                SetControlText(DialogFormName, "CountryTitleLabel", "Title:", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "CountryDisplay", "", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyInformationChange", "Validate", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSetCountry", "Select", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonRenameCountry", "Rename", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeCountry", "Change", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteCountry", "Delete", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonMergeDatabase", "Merge", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportCountry", "Export", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportCountry", "Import", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountry", "Bing Configuration", sCountry, True, updateMsg)
                ' The English captions also mark S and D for the source and destination buttons,
                ' so these two access keys are the same in both languages.
                SetControlText(DialogFormName, "ButtonBingConfigurationCountrySource", "&Source Language: FR...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingConfigurationCountryDestination", "&Destination Language: EN...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "CountryNoteLabel", "Current language note and description:", sCountry, True, updateMsg)
                ' DatabaseFileLabel's English caption ends with a colon and no space before it,
                ' unlike the French caption.
                SetControlText(DialogFormName, "DatabaseFileLabel", "File of recorded Labels and Messages:", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseDateLabel", "Created and changed dates:", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "DatabaseVersionLabel", "Database version:", sCountry, True, updateMsg)
                ' The English text names the second column before the first, but it gives them the
                ' same roles as the French text: first column for the current language, second
                ' column for all languages.
                SetControlText(DialogFormName, "DatabaseStatLabel", "Database statistics (second column) and current language statistics (first column):", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbTotalLabel", "All Labels and Messages total", sCountry, True, updateMsg)
                ' The statistic row captions keep the French order: total, application, window
                ' messages, controls, tips and class.
                SetControlText(DialogFormName, "StatNbApplicationLabel", "Generic Messages - Application", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbMessageLabel", "Specific Messages - Window", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbControlLabel", "Labels Button/Menu/Etc. - Window", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbTipLabel", "Tips Button/Menu/Etc. - Window", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "StatNbClassLabel", "Specific Messages - Class", sCountry, True, updateMsg)
                'Generic message tab
                SetControlText(DialogFormName, "TabPageApplication", "Generic Message - Application", sCountry, True, updateMsg)
                ' ToolLabelApplication's English text describes the tab and, like the French one,
                ' has no access key.
                SetControlText(DialogFormName, "ToolLabelApplication", "Generics texts associatied with application: message, alert, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchApplication", "Search", sCountry, True, updateMsg)
                ' &Advanced marks A, the same letter as the French &avancée, so this key does not
                ' change with the language.
                SetControlText(DialogFormName, "ButtonSearchAdvanceApplication", "&Advanced search...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceApplication", "&Replace...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateApplication", "WordReference Translator", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateApplication", "Bing Translator", sCountry, True, updateMsg)
                ' In English, translate all, count and import from another language use T, C and
                ' F. French uses T, C and D. Replace marks R in both.
                SetControlText(DialogFormName, "ButtonBingTranslateAllApplication", "&Translate all table's messages...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountApplication", "&Count the number of characters", sCountry, True, updateMsg)
                ' The application tab's preview caption reads Print preview, while the other
                ' English tabs use Preview alone.
                SetControlText(DialogFormName, "ButtonPreviewApplication", "Print preview", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintApplication", "Print", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportApplication", "Export", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportApplication", "Import", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportApplicationOtherLanguage", "&From other language...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyApplicationChange", "Validate", sCountry, True, updateMsg)
                ' The ID header keeps the # sign here and on the window grid, as in French, but
                ' not on the control and class grids.
                SetControlText(DialogFormName, "ColIdApp", "# Id", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageApp", "Message", sCountry, True, updateMsg)
                'Specific window message tab
                SetControlText(DialogFormName, "TabPageWindow", "Message, Label and Tip - Window", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonDeleteWindow", "Delete", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonChangeWindow", "Rename", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddWindow", "Add", sCountry, True, updateMsg)
                ' Create and Import is shared with ButtonImportClassLanguage, as in French, each
                ' under its own key.
                SetControlText(DialogFormName, "ButtonImportWindowLanguage", "Create and Import", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyWindow", "Validate", sCountry, True, updateMsg)
                ' The English window labels drop the word for name: Window: against Nom Fenêtre :,
                ' with no space before the colon.
                SetControlText(DialogFormName, "WindowNameLabel", "Window:", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "WindowTitleLabel", "Window's title:", sCountry, True, updateMsg)
                'Common message tab
                SetControlText(DialogFormName, "TabPageMessage", "Message", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelMessage", "Text not associated with graphical interface: message, alert, information, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchMessage", "Search", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceMessage", "&Advanced search...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceMessage", "&Replace...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateMessage", "WordReference Translator", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateMessage", "Bing Translator", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllMessage", "&Translate all Messages...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountMessage", "&Count the number of characters", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewMessage", "Preview", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintMessage", "Print", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportMessage", "Export", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessage", "Import", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportMessageOtherLanguage", "&From other language...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdWindow", "# Id", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageWindow", "Message", sCountry, True, updateMsg)
                'Control message tab
                SetControlText(DialogFormName, "TabPageControl", "Label & Tip", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelControl", "Text associated with graphical interface: button, menu, title, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchControl", "Search", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceControl", "&Advanced search...", sCountry, True, updateMsg)
                ' &ID search marks I, the same letter as the French Recherche &ID...
                SetControlText(DialogFormName, "ButtonSearchControlID", "&ID search...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControl", "&Replace...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceControlID", "Replace in ID &Column...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateControl", "WordReference Translator", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateControl", "Bing Translator", sCountry, True, updateMsg)
                ' "&&" shows one literal "&" instead of marking an access key.
                SetControlText(DialogFormName, "ButtonBingTranslateAllControl", "&Translate all Labels && Tips...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountControl", "&Count the number of characters", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewControl", "Preview", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintControl", "Print", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportControl", "Export", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControl", "Import", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportControlOtherLanguage", "&From other language...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColIdControl", "Id", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColLabelControl", "Label", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColTipControl", "Tip", sCountry, True, updateMsg)
                'Class message tab
                SetControlText(DialogFormName, "TabPageClass", "Specific Message - Class", sCountry, True, updateMsg)
                ' Under English, ButtonDeleteClass gets a text entry as well as a tip.
                SetControlText(DialogFormName, "ButtonDeleteClass", "Delete", sCountry, True, updateMsg)
                ' ButtonDeleteClass is set just before this line, so the English class section has
                ' one more caption entry than the French one.
                SetControlText(DialogFormName, "ButtonChangeClass", "Rename", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonAddClass", "Add", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClassLanguage", "Create and Import", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonApplyClass", "Validate", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassNameLabel", "Class Name:", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ClassTitleLabel", "Class description:", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ToolLabelClass", "Dedicated labels of internal application process: message, alert, etc.", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchClass", "Search", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchAdvanceClass", "&Advanced search...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonSearchReplaceClass", "&Replace...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonWRTranslateClass", "WordReference Translator", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateClass", "Bing Translator", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateAllClass", "&Translate all table's messages...", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonBingTranslateCountClass", "&Count the number of characters", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPreviewClass", "Preview", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonPrintClass", "Print", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonExportClass", "Export", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ButtonImportClass", "Import", sCountry, True, updateMsg)
                ' ColMessageClass is captioned Label in English too, while the other message grids
                ' are captioned Message.
                SetControlText(DialogFormName, "ColIdClass", "Id", sCountry, True, updateMsg)
                SetControlText(DialogFormName, "ColMessageClass", "Label", sCountry, True, updateMsg)

                'Window bottom
                SetControlText(DialogFormName, "ButtonRecord", "Save", sCountry, True, updateMsg)
                ' ButtonCancel is captioned Close in English and Fermer in French, the same words
                ' stored for msgCLOSE, but each under its own key.
                SetControlText(DialogFormName, "ButtonCancel", "Close", sCountry, True, updateMsg)

                '- Form tip
                SetControlTip(DialogFormName, "CountryDisplay", "Language of the data classification", sCountry, True, updateMsg)
                ' English tips start with CountryDisplay, whose caption entry is empty in both
                ' languages. For that control the tip is the only text this method supplies.
                SetControlTip(DialogFormName, "TitleTextBox", "Title of Messages Window: Labels and Tips", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonStatusError", "Display errors come during execution.", sCountry, True, updateMsg)
                ' LabelStatusInfo's English tip describes the same status area that the dialog
                ' fills through BusyMgnt.Busy while translating.
                SetControlTip(DialogFormName, "LabelStatusInfo", "Aera to display some information about software processing", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyInformationChange", "Apply Title and Description changing in database.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonSetCountry", "Select default application language.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonRenameCountry", "Rename label of current Language.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonChangeCountry", "Change current language or copy current to a new language.", sCountry, True, updateMsg)
                ' The delete tip states the scope, every message and label of the current
                ' language, which form message 10 asks to confirm.
                SetControlTip(DialogFormName, "ButtonDeleteCountry", "Delete all Messages and Labels of current language.", sCountry, True, updateMsg)
                ' The merge tip speaks of another database, the same action as the Merge caption.
                SetControlTip(DialogFormName, "ButtonMergeDatabase", "Merge current database with another database.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportCountry", "Export all Messages and Labels of current language.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportCountry", "Import language database.", sCountry, True, updateMsg)
                ' The date tips are single words in English, Created and Changed, where French
                ' gives full sentences. The keys are the same.
                SetControlTip(DialogFormName, "LabelDateCreate", "Created", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelDateChange", "Changed", sCountry, True, updateMsg)
                ' The two version tips keep one entry each for the major and the minor identifier,
                ' as in French.
                SetControlTip(DialogFormName, "TextVersionMajor", "Verion major digit.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "TextVersionMinor", "Verion minor digit.", sCountry, True, updateMsg)

                ' LabelNbTotal and LabelNbTotalAll follow the version tips here as in French, with
                ' the current language first and all languages second.
                SetControlTip(DialogFormName, "LabelNbTotal", "Total of current Language", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "LabelNbTotalAll", "Total of all database Languages", sCountry, True, updateMsg)

                'Specific window message tab
                SetControlTip(DialogFormName, "ButtonDeleteWindow", "Delete Window with Labels and Messages associated.", sCountry, True, updateMsg)
                ' The tip sections run in a different order here than in the French block. Each
                ' call addresses its own key, so only the point where an exception stops the run
                ' depends on this order.
                SetControlTip(DialogFormName, "ButtonChangeWindow", "Change Window name.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddWindow", "Add new Window category.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportWindowLanguage", "From other language, Create and Import full Window Messages, Labels and Tips...", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyWindow", "Validate all changes in Message Label and Tip both Window tables.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowList", "Window list of Application.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowNameLabelCount", "Window list Number.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "WindowTitle", "Displayed title of application Window.", sCountry, True, updateMsg)
                'Generic message tab
                SetControlTip(DialogFormName, "ButtonSearchApplication", "Search string in table.", sCountry, True, updateMsg)
                ' The English generic tab tips cover the same eight keys as the French ones:
                ' search, WordReference, Bing, preview, print, export, import and apply.
                SetControlTip(DialogFormName, "ButtonWRTranslateApplication", "Help to translate selected row terms.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateApplication", "Translate selection with Microsoft Bing service.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewApplication", "Preview before printing.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintApplication", "Print table.", sCountry, True, updateMsg)
                ' Export and import tips name CSV on each English tab, as in French.
                SetControlTip(DialogFormName, "ButtonExportApplication", "Export to CSV file.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportApplication", "Import from CSV file.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyApplicationChange", "Validate all changes from Generic Message table.", sCountry, True, updateMsg)
                'Common message tab
                SetControlTip(DialogFormName, "ButtonSearchMessage", "Search string in table.", sCountry, True, updateMsg)
                ' The English WordReference tip on the message tab names the site, as the French
                ' one does.
                SetControlTip(DialogFormName, "ButtonWRTranslateMessage", "Help to translate selected Message with WordRefence.com service.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateMessage", "Translate selection with Microsoft Bing service.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewMessage", "Preview before printing.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintMessage", "Print table.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportMessage", "Export to CSV file.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportMessage", "Import from CSV file.", sCountry, True, updateMsg)
                'Control message tab
                SetControlTip(DialogFormName, "ButtonSearchControl", "Search string in Label/Tip.", sCountry, True, updateMsg)
                ' On the control tab, the search and WordReference tips mention Label/Tip, the two
                ' text columns of that grid.
                SetControlTip(DialogFormName, "ButtonWRTranslateControl", "Help to translate selected row Label/Tip.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateControl", "Translate selection with Microsoft Bing service.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewControl", "Preview before printing.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintControl", "Print table.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportControl", "Export to CSV file.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportControl", "Import from CSV file.", sCountry, True, updateMsg)
                'Class message tab
                SetControlTip(DialogFormName, "ButtonDeleteClass", "Delete all Messages of this Class", sCountry, True, updateMsg)
                ' Class tab tips begin with ButtonDeleteClass, which in English also has a caption
                ' entry.
                SetControlTip(DialogFormName, "ButtonChangeClass", "Change Class name.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonAddClass", "Add new Class category.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClassLanguage", "From other language, Create and Import full Class Messages...", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonApplyClass", "Apply all changes from Class Message table", sCountry, True, updateMsg)
                ' ClassList, ClassNameLabelCount and ClassTitle get tips only, as in French.
                SetControlTip(DialogFormName, "ClassList", "Classes list of internal application processes", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassNameLabelCount", "Class list Number.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ClassTitle", "Description of the Class", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonSearchClass", "Search string in table.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonWRTranslateClass", "Help to translate selected row Class.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonBingTranslateClass", "Translate selection with Microsoft Bing service.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPreviewClass", "Preview before printing.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonPrintClass", "Print table.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonExportClass", "Export to CSV file.", sCountry, True, updateMsg)
                SetControlTip(DialogFormName, "ButtonImportClass", "Import from CSV file.", sCountry, True, updateMsg)
                'Window bottom
                SetControlTip(DialogFormName, "ButtonRecord", "Save information and close the window", sCountry, True, updateMsg)
                ' This is the last call of the method. When it returns without an exception, both
                ' language blocks have run in full and the Catch is not entered.
                SetControlTip(DialogFormName, "ButtonCancel", "Close the window", sCountry, True, updateMsg)

            Catch ex As Exception
                ' The exception is logged and not rethrown. A caller therefore gets no signal that
                ' only part of the defaults, possibly no English at all, was written.
                ErrorListMgnt.addError(InfoLabel & "- setting default messages in two languages failed.|" & ex.Message, False, False)
            End Try

        End Sub

#End Region

    End Class

End Module
#Enable Warning BC42105 ' La fonction ne donne pas la valeur de tous les chemins de code
#Enable Warning BC42106 ' Certains chemins d'accès dans la procédure Function ne donnent pas de valeur
