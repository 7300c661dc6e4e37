Public Class SmokeTests
    <Fact>
    Public Sub TabLessControlHidesHeaders()
        Using tabs As New ControlTabLess.TabLessControl()
            tabs.Size = New Size(200, 100)
            Assert.Equal(New Rectangle(0, 0, 200, 100), tabs.DisplayRectangle)
        End Using
    End Sub
End Class
