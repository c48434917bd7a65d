''' <summary>
''' Converts flight plans through the main window and checks the route file written, the slot
''' entered in AS_RTE.txt and the messages shown. Prepared builds the folders, picks source and
''' destination through their dialogs and returns the form. Each test then picks a slot by combo
''' index, sets fields, clicks Convert and answers the boxes in order. Rows and Index let
''' expectations be written as spaced text and compared with the tab-separated files.
''' </summary>
Public Class ConvertTests

    ' A version 9 plan down the meridian W122* 18.71', with legs of 40, 50 and 20 nm. BLI's
    ' latitude has a seconds token: 36' 59.40" is 36.99'.
    Private Const Plan9 As String = "[flightplan]" & vbCrLf &
        "AppVersion=9.1.40901" & vbCrLf &
        "waypoint.0=CYVR, CYVR, , CYVR, A, N49* 16.99', W122* 18.71', +000014.00," & vbCrLf &
        "waypoint.1=BLI, BLI, , BLI, V, N48* 36' 59.40"", W122* 18.71', +000000.00," & vbCrLf &
        "waypoint.2=PAE, PAE, , PAE, V, N47* 46.99', W122* 18.71', +000000.00," & vbCrLf &
        "waypoint.3=KSEA, KSEA, , KSEA, A, N47* 26.99', W122* 18.71', +000433.00,"

    ''' <summary>
    ''' Names in these rows hold no spaces, so every space becomes a column tab.
    ''' </summary>
    Private Shared Function Rows(ByVal ParamArray lines() As String) As String()
        Return lines.Select(Function(l) l.Replace(" ", vbTab)).ToArray()
    End Function

    ' The main window with the plan (if any) chosen as source and AS_YVR.txt (or the name given
    ' in destination), in a route folder whose AS_RTE.txt holds SEA and PDX, as destination.
    Private Shared Function Prepared(ByVal plan As String, ByRef destination As String) As Form1
        Dim routes As String = Ui.NewFolder()
        File.WriteAllLines(Path.Combine(routes, "AS_RTE.txt"), Rows("000 SEA", "001 PDX"))
        ' ByRef hands the full path back to the test; Nothing gives AS_YVR.txt.
        destination = Path.Combine(routes, If(destination, "AS_YVR.txt"))
        Dim f As Form1 = Ui.Shown()
        If plan IsNot Nothing Then Ui.Click(f.btnOpenSource, Ui.Choose(Source(plan)))
        Ui.Click(f.btnOpenDestination, Ui.Choose(destination))
        Return f
    End Function

    Private Shared Function Source(ByVal plan As String) As String
        Dim planFile As String = Path.Combine(Ui.NewFolder(), "plan.pln")
        File.WriteAllText(planFile, plan)
        Return planFile
    End Function

    Private Shared Function Index(ByVal destination As String) As String()
        Return File.ReadAllLines(Path.Combine(Path.GetDirectoryName(destination), "AS_RTE.txt"))
    End Function

    <Fact>
    Public Sub ConvertWritesTheRouteAndEntersItAtTheChosenSlot()
        Dim destination As String = Nothing
        Using f As Form1 = Prepared(Plan9, destination)
            ' Index 3 is slot 003, since the list holds one entry per slot from 000.
            f.cboRteLines.SelectedIndex = 3
            Assert.Equal({"Flightplan converted: The flightplan was successfully converted!"}, Ui.Click(f.btnConvert, Ui.Press(DialogResult.OK)))
            ' Minutes become degree fractions and west is negative: 49 + 16.99/60 = 49.283167, and
            ' BLI's 36.99' gives 48.616500. Names keep three characters. Only PAE carries the
            ' marker; its -10 is its 20 nm to the end minus 30, as YSC's -30 is 0 minus 30.
            Assert.Equal(Rows("CYV 49.283167 -122.311833 0 0 0 0",
                              "BLI 48.616500 -122.311833 0 0 0 0",
                              "PAE 47.783167 -122.311833 2 -10 8000 240",
                              "KSE 47.449833 -122.311833 0 0 0 0"), File.ReadAllLines(destination))
            ' The slot takes YVR, the three characters after AS_ in the destination name.
            Assert.Equal(Rows("000 SEA", "001 PDX", "003 YVR"), Index(destination))
            Assert.Contains("003 (YVR)", f.cboRteLines.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub AFileNameShorterThanSixCharactersGivesTheRouteWhatItHas()
        ' Only two characters follow AS_ before the extension, so the entry is AB.
        Dim destination As String = "AS_AB.txt"
        Using f As Form1 = Prepared(Plan9, destination)
            f.cboRteLines.SelectedIndex = 2
            Ui.Click(f.btnConvert, Ui.Press(DialogResult.OK))
            Assert.Equal(Rows("000 SEA", "001 PDX", "002 AB"), Index(destination))
        End Using
    End Sub

    <Fact>
    Public Sub OlderLayoutTakesFields0To3AndSignsSouthNegativeEastPositive()
        Dim destination As String = Nothing
        ' Version 8 lines have no repeated name fields, so name, type, latitude and longitude are
        ' fields 0 to 3; S33* 56.77' is -(33 + 56.77/60) = -33.946167 and E151* 10.63' is
        ' 151.177167.
        Using f As Form1 = Prepared("AppVersion=8.0.30612" & vbCrLf &
                                    "waypoint.0=YSSY, A, S33* 56.77', E151* 10.63', +000021.00," & vbCrLf &
                                    "waypoint.1=YSCB, A, S35* 18.42', E149* 11.72', +001886.00,", destination)
            f.cboRteLines.SelectedIndex = 2
            Ui.Click(f.btnConvert, Ui.Press(DialogResult.OK))
            Assert.Equal(Rows("YSS -33.946167 151.177167 0 0 0 0",
                              "YSC -35.307000 149.195333 2 -30 8000 240"), File.ReadAllLines(destination))
        End Using
    End Sub

    <Fact>
    Public Sub EODNearerTheWaypointBeforeMarksThatOne()
        Dim destination As String = Nothing
        Using f As Form1 = Prepared(Plan9, destination)
            f.cboRteLines.SelectedIndex = 2
            f.txtDistEOD.Text = "60"
            Ui.Click(f.btnConvert, Ui.Press(DialogResult.OK))
            ' BLI is 70 nm from the end (50 + 20) and PAE 20; EOD at 60 lies 10 nm past BLI and 40
            ' short of PAE, so BLI is marked with +10.
            Assert.Equal(Rows("BLI 48.616500 -122.311833 2 10 8000 240"), File.ReadAllLines(destination).Where(Function(l) l.Split(vbTab)(3) = "2"))
        End Using
    End Sub

    <Fact>
    Public Sub GCircleDistanceGivesMetres()
        Using f As Form1 = Ui.Shown()
            ' One degree of arc, 111195 m, is 1/180 of the half circumference 20015108.93 m;
            ' identical points give 0.
            Assert.Equal(111195, f.GCircleDistance(0, 0, 1, 0), 0)
            Assert.Equal(20015108.93, f.GCircleDistance(0, 0, 180, 0), 2)
            Assert.Equal(0, f.GCircleDistance(0, 90, 0, 90))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutASourceNothingIsWritten()
        Dim destination As String = Nothing
        Using f As Form1 = Prepared(Nothing, destination)
            f.cboRteLines.SelectedIndex = 2
            Dim shown As List(Of String) = Ui.Click(f.btnConvert, Ui.Press(DialogResult.OK))
            Assert.EndsWith(": Please choose a source file first!", shown.Single())
            ' With the source box empty, the message is the only dialog and no route file appears.
            Assert.False(File.Exists(destination))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutASlotNoWritesNothingAndYesLeavesTheIndexAlone()
        Dim destination As String = Nothing
        Using f As Form1 = Prepared(Plan9, destination)
            Dim shown As List(Of String) = Ui.Click(f.btnConvert, Ui.Press(DialogResult.No))
            Assert.StartsWith("No file position entered: You did not select the position", shown.Single())
            Assert.False(File.Exists(destination))

            ' Answering Yes converts anyway; the route is written but no slot is entered in the
            ' index.
            Ui.Click(f.btnConvert, Ui.Press(DialogResult.Yes), Ui.Press(DialogResult.OK))
            Assert.Equal(4, File.ReadAllLines(destination).Length)
            Assert.Equal(Rows("000 SEA", "001 PDX"), Index(destination))
        End Using
    End Sub

    <Fact>
    Public Sub MoreThan40WaypointsAreRefused()
        Dim destination As String = Nothing
        ' waypoint.0 to waypoint.40 make 41, one over the limit.
        Dim plan As String = String.Join(vbCrLf, Enumerable.Range(0, 41).Select(Function(i) "waypoint." & i & "=W" & i & ", V, N47* 0.00', W122* 0.00', +0,"))
        Using f As Form1 = Prepared(plan, destination)
            f.cboRteLines.SelectedIndex = 2
            Assert.EndsWith(": Too many waypoints", Ui.Click(f.btnConvert, Ui.Press(DialogResult.OK)).Single())
            Assert.Equal(Rows("000 SEA", "001 PDX"), Index(destination))

            ' A shorter plan converted next keeps none of the refused plan's waypoints.
            Ui.Click(f.btnOpenSource, Ui.Choose(Source(Plan9)))
            Ui.Click(f.btnConvert, Ui.Press(DialogResult.OK))
            Assert.Equal("KSE 47.449833 -122.311833 0 0 0 0", File.ReadAllLines(destination).Last().Replace(vbTab, " "))
        End Using
    End Sub

End Class
