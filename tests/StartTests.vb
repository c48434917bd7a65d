''' <summary>
''' Starts the main window and checks the status bar's report on FS9 and that Exit ends the window's
''' message loop.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StatusBarTellsWhetherFs9IsFound()
        Using f As Form1 = Ui.Shown()
            Assert.Equal("FS9 not found!", f.sbStatus.Text)
        End Using

        ' Mono keeps each registry key as a folder with values.xml, so this creates the FS9 key
        ' with its EXE Path in the test registry.
        Dim key As String = Path.Combine(Ui.RegistryDir, "LocalMachine/software/microsoft/microsoft games/flight simulator/9.0")
        Directory.CreateDirectory(key)
        File.WriteAllText(Path.Combine(key, "values.xml"), "<values><value name=""EXE Path"" type=""string"">/x/fs9</value></values>")
        Using f As Form1 = Ui.Shown()
            Assert.Equal("FS9 found in /x/fs9", f.sbStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExitEndsTheMainWindow()
        Dim f As Form1 = Ui.Shown()
        Dim ticks As Integer
        Dim timer As New Timer With {.Interval = 500}
        ' A second tick means Exit left the window open: it is closed so that the test ends.
        AddHandler timer.Tick, Sub()
                                   ticks += 1
                                   If ticks = 1 Then f.btnExit.PerformClick() Else f.Close()
                               End Sub
        timer.Start()
        Application.Run(f)
        timer.Dispose()
        ' Exactly one tick means Application.Run returned after the Exit click.
        Assert.Equal(1, ticks)
    End Sub

End Class
