Namespace Global.ControlTabLess

    ''' <summary>
    ''' A TabControl whose tab headers do not show at run time: the pages fill the whole control
    ''' and the program switches between them through SelectedTab. The designer still shows them.
    ''' </summary>
    Public Class TabLessControl
        Inherits TabControl

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                If DesignMode Then Return MyBase.DisplayRectangle
                Return New Rectangle(0, 0, Width, Height)
            End Get
        End Property

    End Class

End Namespace
