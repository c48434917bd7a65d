' Drives Form1 as a user would: the modal dialogs and message boxes that a click opens are
' answered, in the order they open, by a timer that ticks inside their modal loops.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ui

    ' Mono reads MONO_REGISTRY_PATH once, at the first registry access: every test's registry is
    ' this empty temporary one, never the machine's.
    Friend ReadOnly RegistryDir As String = NewFolder()

    ' HOME is the tests' own (test.runsettings): each run starts without the file dialogs' memory.
    Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", RegistryDir)
        Dim dialogMemory As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "mwf_config")
        If File.Exists(dialogMemory) Then File.Delete(dialogMemory)
    End Sub

    Friend Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ' The main window as Main creates it, shown, so that Form1_Load has run.
    Friend Function Shown() As Form1
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' Clicks the button; answers(i) answers the i-th dialog that opens. Returns their captions,
    ' each message box's with its text, which Mono keeps in the field msgbox_text.
    Friend Function Click(ByVal button As Button, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of Form)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If Not TypeOf f Is Form1 AndAlso f.Visible AndAlso Not seen.Contains(f) AndAlso seen.Count < answers.Length Then
                                           seen.Add(f)
                                           Dim text As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           shown.Add(f.Text & If(text Is Nothing, "", ": " & text.GetValue(f)))
                                           answers(seen.Count - 1)(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        button.PerformClick()
        timer.Dispose()
        Assert.Equal(answers.Length, seen.Count)
        Return shown
    End Function

    Friend Function Press(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ' Answers a file dialog with the file name and its Open or Save button.
    Friend Function Choose(ByVal fileName As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

End Module
