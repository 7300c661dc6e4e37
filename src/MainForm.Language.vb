' Localization helpers for the main form, plus a tree lookup by image key. UpdateLanguageList
' fills the language drop-down from the countries of LanguageMgnt.currentLanguage and restores or
' picks a selection. SetLocalMessage writes a French block and then an English block of title and
' numbered message texts under the form's name, then applies the stored language preference.
' GetDefaultTitle reads back the localized title. SelectRightNode searches TreeViewData for a node
' with a given image key. Every method needs LanguageMgnt.currentLanguage, except SelectRightNode,
' and each one catches its own exceptions and logs them through ErrorListMgnt.AddError instead of
' throwing.
Imports LibraryGlobal

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Rebuilds the language list while keeping the user's choice where possible. The selected text
    ''' is saved in Tag, the list is cleared and refilled from GetCountries, and then one entry is
    ''' chosen. With selectDefault the current country is chosen; otherwise the saved text is
    ''' chosen; index 0 is the last fallback. Example: the list shows "English" selected and is
    ''' rebuilt with France and English. With selectDefault False, the saved "English" is matched
    ''' and selected again. With selectDefault True and currentCountry "France", index 0 is
    ''' selected.
    ''' </summary>
    Private Sub UpdateLanguageList(Optional selectDefault As Boolean = False)

        Try
            ' Tag is reset first so that a value saved by an earlier call is never restored when
            ' the list is empty now.
            DisplayMenuItemListLanguage.Tag = ""
            If DisplayMenuItemListLanguage.Items.Count > 0 Then DisplayMenuItemListLanguage.Tag = DisplayMenuItemListLanguage.SelectedItem.ToString()
            ' The control stays disabled through the rebuild and is only enabled again when at
            ' least one country was added, so an early return leaves it empty and disabled.
            DisplayMenuItemListLanguage.Enabled = False
            DisplayMenuItemListLanguage.SelectedItem = Nothing
            DisplayMenuItemListLanguage.Items.Clear()

            ' Without a current language the method returns here, and the list stays cleared and
            ' disabled.
            If LanguageMgnt.currentLanguage Is Nothing Then Return
            ' indexDefault starts at 0, so when no country equals currentCountry the first entry
            ' becomes the default.
            Dim indexDefault As Integer = 0, index As Integer = 0
            For Each ItemName As String In LanguageMgnt.currentLanguage.GetCountries()
                ' Items.Add returns the index of the new entry, which is recorded so the current
                ' country can be selected by position later.
                index = DisplayMenuItemListLanguage.Items.Add(ItemName)
                ' If a country name appears more than once, the last matching index overwrites the
                ' earlier ones.
                If LanguageMgnt.currentLanguage.currentCountry = ItemName Then indexDefault = index
            Next
            If DisplayMenuItemListLanguage.Items.Count > 0 Then
                DisplayMenuItemListLanguage.Enabled = True
                ' With selectDefault, the current country always wins over the text saved in Tag.
                If selectDefault Then
                    DisplayMenuItemListLanguage.SelectedIndex = indexDefault
                Else
                    If Len(DisplayMenuItemListLanguage.Tag.ToString()) >= 0 Then
                        ' The entries are compared by their ToString text against the saved Tag
                        ' text, and the first equal entry is selected.
                        For Each item As Object In DisplayMenuItemListLanguage.Items
                            If item.ToString() = DisplayMenuItemListLanguage.Tag.ToString() Then
                                DisplayMenuItemListLanguage.SelectedItem = item
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' This covers the case where the saved text is empty or is no longer among the
                ' countries, so a non-empty list always ends with a selection.
                If DisplayMenuItemListLanguage.SelectedItem Is Nothing Then DisplayMenuItemListLanguage.SelectedIndex = 0
            End If

        Catch ex As Exception
            ' The log text is a fixed prefix, a "|" separator and the exception message.
            Dim msg = $"StockPosition- unable to set default language list.|{ex.Message}"
            ErrorListMgnt.AddError(msg, False, False, True, True, LogEventManagement.TypeOfLog.Errors)
        End Try

    End Sub
    ''' <summary>
    ''' Registers the default labels for this form in two languages, then applies the user's
    ''' language preference. Each call passes TheFormName, a message number, the default text, the
    ''' language key, True and updateMsg. The French block and the English block use the same
    ''' numbers: 1 to 4, 6 to 21, 25 to 42, 45 to 55 and 60 to 76. Numbers 5, 22 to 24, 43, 44 and
    ''' 56 to 59 are not set here. The method returns True only when every call, and the final
    ''' SetDefaultLanguage, finishes without an exception.
    ''' </summary>
    Private Function SetLocalMessage(Optional updateMsg As Boolean = False) As Boolean
        Dim result = False
        Try
            ' languageKey selects which language the following calls write to; it is switched to
            ' "English" halfway through the method.
            Dim languageKey = "France"

            ' Len returns 0 for both an empty and a Nothing string, so in either case the form's
            ' Name becomes the key for all entries, and GetDefaultTitle uses the same key.
            If Len(TheFormName) <= 0 Then TheFormName = Me.Name

            ' Without a current language, the language menu item is disabled and Exit Try skips
            ' every registration, so the method returns False.
            If LanguageMgnt.currentLanguage Is Nothing Then
                DisplayMenuItemLanguage.Enabled = False
                Dim msg = $"StockPosition- unable to set default labels of GUI.|{TheFormName}"
                ErrorListMgnt.AddError(msg, False, False, True, True, LogEventManagement.TypeOfLog.Errors)
                Exit Try
            End If

            ' The title entry is registered from TitleLabel under the same form key before the
            ' numbered messages.
            LanguageMgnt.currentLanguage.SetFormTitle(TheFormName, TitleLabel, languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 1, "Propriétés", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 2, "Statistiques", languageKey, True, updateMsg)
            ' Entries 3 here, and 1, 3, 20 and 21 in the English block, take their text from the
            ' members TableProperties, TableOptions, TableProducts and TableComponents rather than
            ' from literals, so their text is whatever those members hold when this runs.
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 3, TableOptions, languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 4, "Inventaire", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 6, "Aucune donnée ne correspond à la recherche.", languageKey, True, updateMsg)
            ' "[BR]" is kept literally inside the text passed to SetFormMessage; nothing in this
            ' method turns it into a line break.
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 7, "Les modifications de votre Base n'ont pas été enregistrées.[BR]Confirmez-vous sa fermeture sans la sauvegarder ?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 8, "Votre base a été modifiée.[BR]N'oubliez pas de l'enregistrer via l'item Sauver du menu principal ou le raccourci clavier Ctrl+S, pour conserver les changements.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 9, "Un Titre et un Pseudo/Identifiant sont obligatoires.[BR]Veuillez en saisir au moins ces deux informations, pour effectuer l'ajout.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 10, "Nom déjà existant, veuillez en donner un autre, pour finaliser.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 11, "Impossible de valider les Propriétés sans le mot de passe principal de confirmation.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 12, "Confirmez-vous la suppression de la sélection ?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 13, "La valeur sur la Quantité n'est pas autorisée.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 14, "La valeur sur la Quantité ne peut être négative.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 15, "Une Quantité Restante négative n'est pas autorisée - voir Options.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 16, "Alerte sur une Date de Rappel", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 17, "Alerte sur un Seuil de Quantité", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 18, "Mise à jour des données...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 19, "Aucun", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 20, "Produits", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 21, "Composants", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 25, "Sous-total", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 26, "Total", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 27, "Date de Début de l'intervalle", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 28, "Date de Fin de l'intervalle", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 29, "Créé / Modifié", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 30, "Saisissez le mot de passe", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 31, "Confirmez le mot de passe", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 32, "Il est important de se rappeler de votre mot de passe principal ![BR]Comprennez bien : si vous oubliez votre mot de passe, vous perdez l'accès à votre Base de Données.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 33, "Optionel : entrez un mot de passe pour limiter l'accès puis clic sur Valider, sinon Annuler.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 34, "Sélectionnez ou créez un Dossier de réception des fichiers issus du contenu des Tables de la Base courante.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 35, "Recherche effectuée sur les champs : Raison, Fournisseur/Consommateur et Note.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 36, "Ouverture imposseibe, la base demandée n'existe pas.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 37, "Confirmez-vous la suppression de toutes les Catégories, sans exception ?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 38, "Anomalie sur une sélection non conforme,[BR]souhaitez-vous la supprimer ?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 39, "Création d'une nouvelle base....", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 40, "Une version plus récente du logiciel est disponible en télécharement.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 41, "Vous utilisez la dernière version du logiciel.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 42, "Supprimez toutes les Sorties pour supprimer toutes les Entrées.", languageKey, True, updateMsg)

            ' Messages 45 and 46 end with "[BR]" in both languages.
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 45, "Sécurisation supplémentaire, mais optionnelle.[BR]", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 46, "Base protégée par un mot de passe.[BR]", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 47, "Impossible de créer une nouvelle base, le mot de passe de confirmation est différent.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 48, "Mise à jour de la date de modification...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 49, "Souhaitez-vous exporter les données dans un unique fichier ?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 50, "Chargement des Labels par défaut...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 51, "Enregistrement des Labels dans la base... Merci de patienter un long moment :-)", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 52, "Chargement de l'accès à la liste des Langages...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 53, "Ouverture de la dernière base connue : ", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 54, "Vérification d'une nouvelle version logicielle...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 55, "Ouverture de la base...", languageKey, True, updateMsg)

            ' Item Table : Entry
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 60, "Domaine", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 61, "Type enregistrement", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 62, "Référence", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 63, "Lieu", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 64, "#Quantité", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 65, "Date", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 66, "Raison", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 67, "Fournisseur", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 68, "Consommateur", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 69, "Montant", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 70, "Alerte Date", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 71, "#Alerte", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 72, "Image liée", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 73, "Site Web", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 74, "Fichier", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 75, "Divers", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 76, "Autre Date", languageKey, True, updateMsg)

            ' From here on, the same message numbers are written again under the "English" key.
            ' When a message is added or renumbered, both blocks must be changed together so the
            ' two languages stay aligned.
            languageKey = "English"

            ' The English title is also taken from TitleLabel, the same as the French one.
            LanguageMgnt.currentLanguage.SetFormTitle(TheFormName, TitleLabel, languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 1, TableProperties, languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 2, "Statistics", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 3, TableOptions, languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 4, "Inventory", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 6, "According to search data, there is no result.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 7, "Your current database is not recorded. Do you want to close it without save it?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 8, "Your database has been changed.[BR]Don't forget to save it with Save item of main menu or Ctrl+S keyboard using.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 9, "Title and Login/Id values are necessary.[BR]Please complete it before to add a new password.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 10, "Name already exist, please give another one.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 11, "Unable to validate properties without main password confirmation.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 12, "Do you confirm the deletion?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 13, "The Quantity value is not valid.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 14, "The Quantity value must be a non-negative integer.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 15, "A negative rest is not allowed - see Options.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 16, "Alert on Date Reminder", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 17, "Alert on Quantity Threshold", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 18, "Updating password content...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 19, "None", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 20, TableProducts, languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 21, TableComponents, languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 25, "Subtotal", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 26, "Total", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 27, "Start Date of interval", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 28, "End Date of interval", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 29, "Created / Changed", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 30, "Enter database password", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 31, "Confirm the password", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 32, "Remember your main password![BR]Keep in mind: If you forget your password, you will loose the access to your Database.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 33, "Option: to limit the access enter a password and clic Validate else Cancel.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 34, "Select or create a Folder to write the files and store all content of database Tables.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 35, "Search will launch on next fields: Reason, Provider/Consumer and Note.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 36, "Unable to open database. Source file does not exist.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 37, "Please, do you confirm delete of all Categories?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 38, "Critical issue on selection,[BR]do you want to delete it?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 39, "Building new database....", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 40, "New software release is available for downloading.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 41, "You are using the last software release.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 42, "Please, delete all Outputs data before to delete all Inputs.", languageKey, True, updateMsg)

            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 45, "Adding optional security.[BR]", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 46, "Database is protected with a password.[BR]", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 47, "Unable to build database, password confirmation is different.", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 48, "Updating the changed date...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 49, "Do you want to export the data in one file ?", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 50, "Setting default application Labels...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 51, "Writing Labels database... Please wait a long time :-)", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 52, "Setting Languages list...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 53, "Asking to access to last database: ", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 54, "Checking new software release...", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 55, "Opening Database...", languageKey, True, updateMsg)

            ' Item Table : Entry
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 60, "Domain", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 61, "Record Type", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 62, "Reférence", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 63, "Place", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 64, "#Quantity", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 65, "Date", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 66, "Reason", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 67, "Provider", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 68, "Consumer", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 69, "Amount", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 70, "Alert Date", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 71, "#Alert", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 72, "Link Image", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 73, "Web Site", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 74, "Link File", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 75, "Various", languageKey, True, updateMsg)
            LanguageMgnt.currentLanguage.SetFormMessage(TheFormName, 76, "Other Date", languageKey, True, updateMsg)

            ' Once both language blocks are registered, the active language is set from the
            ' "Language" preference in the "Global" section. "France" is used when no preference
            ' is stored, and False is passed as the second argument.
            LanguageMgnt.SetDefaultLanguage(PreferencesMgnt.GetPreferences("Language", "France", "Global"), False)

            ' This is reached only when no call above threw, which makes True mean that the whole
            ' registration and the language switch completed.
            result = True

        Catch ex As Exception
            ' Any exception in either block stops the registration at that point, so entries after
            ' the failing call are not written, and the method returns False.
            Dim msg = $"StockPosition- setting default language labels operation failed.|{ex.Message}"
            ErrorListMgnt.AddError(msg, False, False, True, True, LogEventManagement.TypeOfLog.Errors)
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Returns the localized title for TheFormName, or the application's ProductName when there is
    ''' no current language or the lookup throws. TheFormName is filled from Me.Name inside
    ''' SetLocalMessage, so calling this first uses whatever TheFormName holds at that moment.
    ''' </summary>
    Private Function GetDefaultTitle() As String
        Dim result As String = Me.ProductName
        Try
            ' GetFormTitle is called with Nothing as its second argument. If it throws, result
            ' still holds ProductName, because the assignment never happens.
            If LanguageMgnt.currentLanguage IsNot Nothing Then result = LanguageMgnt.currentLanguage.GetFormTitle(TheFormName, Nothing)
        Catch ex As Exception
            Dim msg = $"StockPosition- unable to get default title.|{ex.Message}"
            ErrorListMgnt.AddError(msg, False, False, True, True, LogEventManagement.TypeOfLog.Errors)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Finds the node whose image key is theIco, trying candidates from the nearest to the
    ''' broadest. First comes the selected node itself, compared by its SelectedImageKey. Next is a
    ''' search beneath the selected node, and last a search from the first root node. Only Nodes(0)
    ''' is used as a root, so nodes under other roots are never found. Returns Nothing when the tree
    ''' is empty or no node matches. Example: the selected node has key "folder" and theIco is
    ''' "item". Its subtree is searched first, and if nothing is found there, the search runs again
    ''' from Nodes(0).
    ''' </summary>
    Private Function SelectRightNode(theIco As String) As TreeNode
        Dim result As TreeNode = Nothing
        Try
            ' An empty tree skips every search, and the result stays Nothing.
            If TreeViewData.Nodes.Count > 0 Then
                ' With no selection, the search starts straight from the first root.
                If TreeViewData.SelectedNode Is Nothing Then
                    result = TreeMgnt.SearchNodeChildImage(theIco, TreeViewData.Nodes(0), False, True, True)
                Else
                    ' The selected node is compared by SelectedImageKey, not ImageKey, so a node
                    ' whose two keys differ is judged by the key shown when it is selected.
                    If TreeViewData.SelectedNode.SelectedImageKey <> theIco Then
                        result = TreeMgnt.SearchNodeChildImage(theIco, TreeViewData.SelectedNode, False, True, True)
                    Else
                        result = TreeViewData.SelectedNode
                    End If
                End If
                ' This fallback widens a search that found nothing under the selected node to the
                ' tree from the first root.
                If result Is Nothing Then
                    result = TreeMgnt.SearchNodeChildImage(theIco, TreeViewData.Nodes(0), False, True, True)
                End If
            End If

        Catch ex As Exception
            ' A failure while searching is logged, and Nothing is returned, since result is not
            ' changed after the exception.
            Dim msg = $"StockPosition- selecting right node operation failed.|{ex.Message}"
            ErrorListMgnt.AddError(msg, False, False, True, True, LogEventManagement.TypeOfLog.Errors)
        End Try
        Return result
    End Function

End Class
