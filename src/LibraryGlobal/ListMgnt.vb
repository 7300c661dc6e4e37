Namespace Global.LibraryGlobal

    Public Module ListMgnt

        ''' <summary>The items as a list, sorted when asked.</summary>
        Public Function ListToCollection(theItems As String(), Optional sorted As Boolean = False) As List(Of String)
            Dim theList As New List(Of String)
            If theItems IsNot Nothing Then theList.AddRange(theItems)
            If sorted Then theList.Sort()
            Return theList
        End Function

        ''' <summary>The values as an array (for DataGridViewRow.SetValues).</summary>
        Public Function ListToRow(theValues As List(Of Object)) As Object()
            If theValues Is Nothing Then Return New Object() {}
            Return theValues.ToArray()
        End Function

        ''' <summary>The items' texts joined by theSeparator (Nothing items as "").</summary>
        Public Function ListToString(theList As IEnumerable, Optional theSeparator As String = ";") As String
            If theList Is Nothing Then Return ""
            Return String.Join(theSeparator, theList.Cast(Of Object)().Select(Function(o) If(o Is Nothing, "", o.ToString())))
        End Function

    End Module

End Namespace
