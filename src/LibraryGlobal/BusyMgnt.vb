Namespace Global.LibraryGlobal

    Public Module BusyMgnt

        ''' <summary>True between a Busy and the next NotBusy (a flag, not a counter).</summary>
        Friend isBusy As Boolean = False
        ''' <summary>The status label last given, used when only a text is given.</summary>
        Private busyLabel As ToolStripStatusLabel = Nothing

        ''' <summary>Shows the wait cursor.</summary>
        Public Sub Busy()
            isBusy = True
            Cursor.Current = Cursors.WaitCursor
        End Sub

        ''' <summary>Shows the wait cursor and theMessage in the last status label given.</summary>
        Public Sub Busy(theMessage As String, Optional b1 As Boolean = False, Optional b2 As Boolean = False)
            Busy(busyLabel, theMessage)
        End Sub

        ''' <summary>Shows the wait cursor and theMessage in theLabel.</summary>
        Public Sub Busy(theLabel As ToolStripStatusLabel, theMessage As String, Optional b1 As Boolean = False, Optional o As Object = Nothing)
            Busy()
            If theLabel IsNot Nothing Then
                busyLabel = theLabel
                If theMessage IsNot Nothing Then theLabel.Text = theMessage
            End If
        End Sub

        ''' <summary>Start-up progress: Busy with theMessage, then lets the screens repaint.</summary>
        Public Sub BusyEvents(theLabel As ToolStripStatusLabel, theMessage As String, b As Boolean)
            Busy(theLabel, theMessage)
            Application.DoEvents()
        End Sub

        ''' <summary>Restores the cursor and clears the status label; nothing when not busy.</summary>
        Public Sub NotBusy()
            NotBusy(busyLabel)
        End Sub

        Public Sub NotBusy(b1 As Boolean, b2 As Boolean)
            NotBusy(busyLabel)
        End Sub

        Public Sub NotBusy(theLabel As ToolStripStatusLabel, Optional b As Boolean = False)
            If Not isBusy Then Return
            isBusy = False
            Cursor.Current = Cursors.Default
            If theLabel IsNot Nothing Then theLabel.Text = ""
        End Sub

    End Module

End Namespace
