''' <summary>
''' Clicks About and answers the one box that opens, checking its caption, that its only label
''' starts with the name and version and mentions AS_RTE.txt, and that the main window stays
''' visible.
''' </summary>
Public Class AboutTests

    <Fact>
    Public Sub AboutShowsTheBoxAndTheMainWindowGoesOn()
        Using f As Form1 = Ui.Shown()
            Dim text As String = ""
            Dim captions As List(Of String) = Ui.Click(f.btnAbout, Sub(box)
                                                                      text = box.Controls.OfType(Of Label).Single().Text
                                                                      box.AcceptButton.PerformClick()
                                                                  End Sub)
            Assert.Equal({"About"}, captions)
            Assert.StartsWith("PLN2AS 1.0.0", text)
            Assert.Contains("enters them in AS_RTE.txt", text)
            Assert.True(f.Visible)
        End Using
    End Sub

End Class
