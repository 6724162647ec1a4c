<Collection("TalraRa")>
Public Class MainWindowTests

    <Fact>
    Public Sub WindowStartsWithItsPagesAndEnglishTexts()
        Dim f = App.Main()
        App.OnUi(Sub()
                     Assert.True(f.Visible)
                     Assert.Equal("Home", f.Label4.Text)
                     f.Label5.GetType()
                 End Sub)
    End Sub
End Class
