Namespace Global.LibraryGlobal

    ''' <summary>Helpers for the program's TreeView.</summary>
    Public Module TreeMgnt

        ''' <summary>Adds a child whose image keys are theImageKey; returns it, Nothing on failure.</summary>
        Public Function AddTreeNode(theText As String, theParent As TreeNode, theImageKey As String) As TreeNode
            Try
                Dim theNode As TreeNode = theParent.Nodes.Add(theText)
                theNode.ImageKey = theImageKey
                theNode.SelectedImageKey = theImageKey
                Return theNode
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- adding tree node operation failed: " & theText & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return Nothing
            End Try
        End Function

        ''' <summary>Direct child of theParent whose text is theText, else Nothing.</summary>
        Public Function SearchNodeChild(theText As String, theParent As TreeNode) As TreeNode
            If theParent Is Nothing Then Return Nothing
            Return theParent.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = theText)
        End Function

        ''' <summary>First descendant of theStart (depth first) that theTest accepts, else Nothing.</summary>
        Private Function SearchDescendant(theStart As TreeNode, theTest As Func(Of TreeNode, Boolean)) As TreeNode
            If theStart Is Nothing Then Return Nothing
            For Each theNode As TreeNode In theStart.Nodes
                If theTest(theNode) Then Return theNode
                Dim theFound As TreeNode = SearchDescendant(theNode, theTest)
                If theFound IsNot Nothing Then Return theFound
            Next
            Return Nothing
        End Function

        ''' <summary>First descendant of theStart whose image key is theImageKey, else Nothing.</summary>
        Public Function SearchNodeChildImage(theImageKey As String, theStart As TreeNode, Optional b3 As Boolean = False, Optional b4 As Boolean = True, Optional b5 As Boolean = True) As TreeNode
            Return SearchDescendant(theStart, Function(n) n.ImageKey = theImageKey)
        End Function

        ''' <summary>First descendant of theStart whose Tag text is theTag, else Nothing.</summary>
        Public Function SearchNodeChildTag(theTag As String, theStart As TreeNode, Optional b3 As Boolean = True, Optional b4 As Boolean = True, Optional b5 As Boolean = True) As TreeNode
            Return SearchDescendant(theStart, Function(n) n.Tag IsNot Nothing AndAlso n.Tag.ToString = theTag)
        End Function

    End Module

End Namespace
