#Region "Imports"

Imports LibraryGlobal

#End Region

Public Class SearchDB

#Region "Private constants"

    ''' <summary>
    ''' Source label passed with every log entry from this dialog.
    ''' </summary>
    Private Const InfoLabel As String = "SearchDB"

#End Region

#Region "Private Enumeration"


#End Region

#Region "Private Attribute"

    Private _logActivity As Boolean = False

#End Region

#Region "Properties"

    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal Value As Boolean)
            _logActivity = Value
        End Set
    End Property

    ''' <summary>
    ''' Texts of the checked search zones.
    ''' </summary>
    Public ReadOnly Property selectedList() As List(Of String)
        Get
            Return ListIncludedSearch.CheckedItems.Cast(Of Object).Select(Function(item) item.ToString()).ToList()
        End Get
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Writes only when logActivity is True. A logging failure goes to the error list instead of
    ''' reaching the caller.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try

            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

#End Region

#Region "Constructor"

    ''' <summary>
    ''' logActivity is set before any logIt call, otherwise the constructor's own messages would be
    ''' dropped. Forced label loading runs before ReadLabelWindow translates them.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try

            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

            ' Sets the logging value
            logActivity = traceActivity

            If (forceLabels) Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If

            ' Translate the labels of this window
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read labels' Search dialog.")

        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same dialog, with theInfo shown as the search hint in place of LabelInfoSearch's text.
    ''' </summary>
    Public Sub New(ByVal theInfo As String, ByVal traceActivity As Boolean, ByVal forceLabels As Boolean)
        Me.New(traceActivity, forceLabels)
        If Len(theInfo) > 0 Then LabelInfoSearch.Text = theInfo
    End Sub

#End Region

#Region "Control's Events"

    Private Sub OK_Button_Click(ByVal sender As System.Object,
                                ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The untrimmed text is stored before DialogResult is set, because setting DialogResult
        ' closes the modal dialog and the caller reads the stored value once ShowDialog returns
        ' OK.
        Try

            ' Getting the information to search
            If Len(Trim(TextInfo.Text)) > 0 Then

                ' Getting back the value to clear the textbox
                DialogMgnt.SearchValueStored = TextInfo.Text

                ' Accepté
                DialogResult = DialogResult.OK

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- Ok button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object,
                                    ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Ne fait rien, la boîte se fermera normalement
        Try

            ' Fermer la fenêtre de dialogue
            DialogResult = DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- Cancel button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    ''' <summary>
    ''' KeyPreview is set in the designer, so key releases reach this handler even while a child
    ''' control has focus. The busy flag is cleared after every key release, even on failure.
    ''' </summary>
    Private Sub SearchDBForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            ' Check if the language label key has been pressed to change the language
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)

        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        Finally
            ' Set the busy flag management
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub SearchDBForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' OK is enabled only when the text is non-empty and at least one search zone is checked.
    ''' Whitespace-only text still enables it, but OK_Button_Click then leaves the dialog open.
    ''' </summary>
    Private Sub EnableOrNotOkButton()
        Try

            ' Adapt the Ok button's availability
            OK_Button.Enabled = If(TextInfo.Text.Length > 0, True, False)

            ' Disable ok button is the checkedlist is empty
            If (ListIncludedSearch.CheckedItems.Count <= 0) Then OK_Button.Enabled = False

        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- checking OK button access operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        Try

            ' Enable or Disable the OK button (depends on content)
            EnableOrNotOkButton()

            Exit Sub
        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- changing text operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ListIncludedSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListIncludedSearch.SelectedIndexChanged
        Try

            ' Enable or Disable the OK button (depends on content)
            EnableOrNotOkButton()

            Exit Sub
        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- selecting item operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ListIncludedSearch_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListIncludedSearch.ItemCheck
        Try

            ' Enable or Disable the OK button (depends on content), once the check state has been applied
            If IsHandleCreated Then
                ' ItemCheck fires before the new check state is applied, so CheckedItems still
                ' holds the old state here. BeginInvoke defers the update until after the change
                ' is applied.
                BeginInvoke(New MethodInvoker(AddressOf EnableOrNotOkButton))
            Else
                ' BeginInvoke throws when no window handle exists yet, so the check runs directly,
                ' against the pre-change CheckedItems.
                EnableOrNotOkButton()
            End If

            Exit Sub
        Catch ex As Exception
            ErrorListMgnt.AddError("SearchDB- setting check item operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

#End Region

End Class
