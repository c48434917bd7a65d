''' <summary>
''' Drives the two browse buttons through their file dialogs and checks what lands in the text boxes
''' and in the slot list, which is built from the AS_RTE.txt beside the chosen destination. Each
''' test builds its files in a fresh temporary folder, and the dialogs are answered in the order
''' they open.
''' </summary>
Public Class ChooseFileTests

    <Fact>
    Public Sub SourceButtonPutsTheChosenPlanInTheSourceBox()
        Dim plan As String = Path.Combine(Ui.NewFolder(), "KSEA.pln")
        File.WriteAllText(plan, "")
        Using f As Form1 = Ui.Shown()
            Ui.Click(f.btnOpenSource, Ui.Choose(plan))
            Assert.Equal(plan, f.txtSourceFile.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DestinationButtonListsThe42SlotsOfAS_RTE()
        Dim routes As String = Ui.NewFolder()
        ' The first entry separates slot and name with a tab, the second with a space; both must
        ' be read.
        File.WriteAllText(Path.Combine(routes, "AS_RTE.txt"), "000" & vbTab & "SEA" & vbCrLf & "001 PDX")
        Dim destination As String = Path.Combine(routes, "AS_XYZ.txt")
        Using f As Form1 = Ui.Shown()
            Ui.Click(f.btnOpenDestination, Ui.Choose(destination))
            Assert.Equal(destination, f.txtDestinationFile.Text)
            ' Two named slots plus 40 free ones, 002 to 041, make 42 entries.
            Dim expected = {"000 (SEA)", "001 (PDX)"}.Concat(Enumerable.Range(2, 40).Select(Function(i) Format(i, "000") & " (Free)"))
            Assert.Equal(expected, f.cboRteLines.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub GapsInAS_RTEListTheirSlotsFreeAndABadLineGivesAMessage()
        Dim routes As String = Ui.NewFolder()
        ' Line "001" has no name: it brings up the message and is left out of the list, while the
        ' absent 002 is listed as free.
        File.WriteAllLines(Path.Combine(routes, "AS_RTE.txt"), {"000" & vbTab & "SEA", "001", "003" & vbTab & "YVR"})
        Using f As Form1 = Ui.Shown()
            Dim shown As List(Of String) = Ui.Click(f.btnOpenDestination, Ui.Choose(Path.Combine(routes, "AS_XYZ.txt")), Ui.Press(DialogResult.OK))
            Assert.EndsWith(": There was some problem reading the AS_RTE.txt file. Please check the file format and try again.", shown(1))
            Dim expected = {"000 (SEA)", "002 (Free)", "003 (YVR)"}.Concat(Enumerable.Range(4, 38).Select(Function(i) Format(i, "000") & " (Free)"))
            Assert.Equal(expected, f.cboRteLines.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub DestinationWithoutAS_RTEGivesAMessageAndAnEmptyList()
        Using f As Form1 = Ui.Shown()
            Ui.Click(f.btnOpenDestination, Ui.Choose(Path.Combine(Ui.NewFolder(), "AS_XYZ.txt")), Ui.Press(DialogResult.OK))
            Assert.Empty(f.cboRteLines.Items)
        End Using
    End Sub

End Class
