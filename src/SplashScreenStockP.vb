Imports System.IO

Public NotInheritable Class SplashScreenStockP
	Public Delegate Sub SetTextCallback(ByVal [text] As String)

	Public Sub SetText(ByVal [text] As String)
		' InvokeRequired required compares the thread ID of the
		' calling thread to the thread ID of the creating thread.
		' If these threads are different, it returns true.
		Try
			If Me.LabelStatus.InvokeRequired Then
				Dim d As New SetTextCallback(AddressOf SetText)
				' Invoke blocks this thread until the form's thread runs SetText again, which then
				' takes the Else branch.
				Me.Invoke(d, New Object() {text})
			Else
				Me.LabelStatus.Text = text
			End If
		Catch ex As Exception
			' Errors are shown in a message box rather than thrown to the caller.
			MsgBox("Setting Splash Screen text value operation failed:" & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message: " & ex.Message, MsgBoxStyle.Critical, "Error")
		End Try
	End Sub

	Private Sub SplashScreenStockP_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
		'Set up the dialog text at runtime according to the application's assembly information
		Try
			'Application title
			LabelStatus.Text = "..."
			If My.Application.Info.Title <> "" Then
				ApplicationTitle.Text = My.Application.Info.Title
			Else
				' Used when the assembly title is empty.
				ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
			End If
			'Format version information
			Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
			Copyright.Text = My.Application.Info.Copyright
		Catch ex As Exception
			MsgBox("Loading Splash Screen operation failed:" & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message: " & ex.Message, MsgBoxStyle.Critical, "Error")
		End Try
	End Sub

	Private Sub Copyright_Click(sender As Object, e As EventArgs) Handles Copyright.Click

	End Sub

End Class
