' Converts a flight plan file into a tab-separated route file and records the new route in an
' AS_RTE.txt index kept in the destination's folder. Choosing a destination loads the index's
' slots into cboRteLines. Converting reads up to 40 waypoint lines into the shared wptWaypoints
' array, computes leg lengths in nautical miles, and marks one waypoint with the distance,
' altitude and speed typed into the form. It then writes the output, rewrites the index and
' reloads it. clearRoute must end each run, because the distance step treats the first empty name
' as the end of the route.
Imports Microsoft.Win32
Imports System.IO

Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for the common file dialogs it opens, so
    ''' Main carries STAThread.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnOpenSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSource.Click
        Dim fd As New OpenFileDialog
        Dim regKey As RegistryKey

        ' Shell Folders holds the current user's special folder paths, and its Personal value is
        ' the Documents folder. If the key is absent, regKey is Nothing and the call below fails
        ' into the empty catch.
        regKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders")

        fd.Filter = "FS9 Flightplans (*.pln)|*.pln|All files (*.*)|*.*"
        Try
            ' Any failure here, whether a missing key or a missing value, is swallowed, so the
            ' dialog opens in its default folder.
            fd.InitialDirectory = regKey.GetValue("Personal") + "\Flight Simulator Files"
        Catch ex As Exception
        End Try

        fd.ShowDialog()
        ' Cancelling leaves FileName empty. CreateASFile then gets an ArgumentException from
        ' StreamReader and asks for a source file.
        txtSourceFile.Text = fd.FileName
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Turns a degrees/minutes/seconds text such as N47* 27' 38.51 into a signed decimal string.
    ''' Minutes and seconds become a fraction, 27/60 + 38.51/3600 = 0.460697. Its digits after "0."
    ''' are joined to the degrees, so "47", the separator and "460697" give 47.460697.
    ''' </summary>
    Private Function ConvertCoord(ByVal strCoord As String) As String

        Dim strDecimals, strDegrees, strResult, strSign As String

        strSign = GetSign(strCoord)
        strDegrees = GetDegrees(strCoord)
        strDecimals = GetDecimals(strCoord)

        Try
            ' Substring(2) drops the fraction's leading zero and separator. The current culture's
            ' separator is used because FormatNumber parses the joined text with that culture.
            strResult = FormatNumber(strDegrees & System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator & strDecimals.Substring(2), 6)
        Catch ex As Exception
            ' Reached when the fraction text is shorter than two characters, such as "0" for zero
            ' minutes and seconds, which gives 47.000000.
            strResult = FormatNumber(strDegrees & System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator & strDecimals, 6)
        End Try

        Return strSign & strResult

    End Function

    Private Function GetSign(ByVal strCoord As String) As String

        ' South and west come out negative, north and east positive.
        If strCoord.Trim.StartsWith("S") Or strCoord.Trim.StartsWith("W") Then
            Return "-"
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Takes the first space-separated token, drops its hemisphere letter and any trailing
    ''' asterisk, so "N47*" gives "47".
    ''' </summary>
    Private Function GetDegrees(ByVal strCoord As String) As String
        Return strCoord.Split(" ")(0).Substring(1).TrimEnd("*")
    End Function

    Private Function GetDecimals(ByVal strCoord As String) As String

        Dim strDecimals, strMinutes As String

        strMinutes = strCoord.Split(" ")(1).TrimEnd("'")

        Try
            ' Val reads only the leading number of each token, so trailing marks are ignored.
            ' Rounding to 6 places matches the 6 digits FormatNumber keeps later.
            strDecimals = CStr(Decimal.Round(CType(((Val(strMinutes) / 60) + (Val(strCoord.Split(" ")(2).TrimEnd(Chr(23)))) / 3600), Decimal), 6))
        Catch ex As IndexOutOfRangeException
            ' A coordinate with no seconds token has no third element after the split, so only the
            ' minutes count: 30' gives 0.5.
            strDecimals = CStr(Decimal.Round(CType((Val(strMinutes) / 60), Decimal), 6))
        End Try

        Return strDecimals

    End Function

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click

        ' An unselected combo box returns Nothing, which VB compares as equal to an empty string,
        ' so having no choice lands here.
        If cboRteLines.SelectedItem = "" Then
            If MessageBox.Show("You did not select the position where to enter the new route in the AS_RTE.txt file. The new route will not be registered. Is this OK?", "No file position entered", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' With no slot chosen, writeAS_RTEFile still rewrites the index, only without the
                ' new route.
                CreateASFile()
            End If
        Else
            CreateASFile()
        End If

    End Sub

    ''' <summary>
    ''' Runs one whole conversion, and its steps must stay in order. Distances need every waypoint
    ''' loaded, and the mark placement needs both the distances and the count. clearRoute comes last
    ''' so the next run starts from empty names.
    ''' </summary>
    Private Function CreateASFile() As Long
        'Open source file
        Dim srInFile As StreamReader
        Dim srOutFile As StreamWriter
        Dim i As Integer
        Dim strLine As String
        Dim blnFirst As Boolean

        Try
            ' An empty path makes StreamReader throw ArgumentException, which is the only case
            ' handled here.
            srInFile = New StreamReader(txtSourceFile.Text)
        Catch ex As ArgumentException
            MsgBox("Please choose a source file first!")
            Exit Function
        End Try

        Try
            srOutFile = New StreamWriter(txtDestinationFile.Text)
        Catch ex As ArgumentException
            MsgBox("Please choose a destination file first!")
            srInFile.Close()
            Exit Function
        End Try

        i = 0

        'Read waypoints
        Do
            strLine = srInFile.ReadLine
            Try
                ' At end of file ReadLine returns Nothing, so ToLower raises
                ' NullReferenceException. That exception is swallowed, and the Until test then
                ' ends the loop.
                If strLine.ToLower.StartsWith("waypoint") Then

                    ' Slots run from 0 to 39, so the 41st waypoint line is refused, and clearRoute
                    ' wipes the waypoints already loaded.
                    If i > 39 Then
                        MsgBox("Too many waypoints")
                        srInFile.Close()
                        srOutFile.Close()
                        clearRoute()
                        Exit Function
                    End If

                    ' The text after the first "=" holds the comma-separated fields that
                    ' getWaypoint picks apart.
                    wptWaypoints(i) = getWaypoint(strLine.Split("=")(1))
                    i = i + 1

                End If
            Catch ex As NullReferenceException
                'Nothing
            End Try
        Loop Until strLine Is Nothing

        calculateDistances()

        iNumWaypoints = i

        setEODData()

        'Write destination file
        blnFirst = True
        ' Each waypoint becomes one tab-separated line: name, latitude, longitude, then the four
        ' mark fields. The flag puts line breaks only between records, so the file has no trailing
        ' newline.
        For i = 0 To iNumWaypoints - 1
            If Not blnFirst Then srOutFile.WriteLine()
            blnFirst = False
            ' Commas are replaced so coordinates always use a dot, even where the culture writes
            ' 47,460697.
            srOutFile.Write(wptWaypoints(i).strName & vbTab & Replace(FormatNumber(wptWaypoints(i).dblLatitude, 6), ",", ".") & vbTab & Replace(FormatNumber(wptWaypoints(i).dblLongitude, 6), ",", ".") & vbTab & wptWaypoints(i).intEODLine & vbTab & wptWaypoints(i).intEODDist & vbTab & wptWaypoints(i).intEODAlt & vbTab & wptWaypoints(i).intEODSpeed)
        Next

        writeAS_RTEFile()

        srInFile.Close()
        srOutFile.Close()
        MsgBox("The flightplan was successfully converted!", MsgBoxStyle.Information, "Flightplan converted")
        ' Reloading the combo box shows the slot just filled.
        readAS_RTE()

        clearRoute()

    End Function

    ''' <summary>
    ''' Resets every field of all 40 slots, not only the used ones, so nothing from a longer earlier
    ''' plan survives.
    ''' </summary>
    Private Function clearRoute()

        'Delete waypoint data
        For i As Integer = 0 To 39
            wptWaypoints(i).dblDistance = 0
            wptWaypoints(i).dblLatitude = 0
            wptWaypoints(i).dblLongitude = 0
            wptWaypoints(i).intEODAlt = 0
            wptWaypoints(i).intEODDist = 0
            wptWaypoints(i).intEODLine = 0
            wptWaypoints(i).intEODSpeed = 0
            wptWaypoints(i).strName = ""
        Next

    End Function

    ''' <summary>
    ''' Rebuilds AS_RTE.txt from the combo items, which readAS_RTE formats as "NNN (Name)". The
    ''' selected slot gets the name from getRouteName, and the other slots keep their stored names.
    ''' Free slots are left out, so the file lists only used slots.
    ''' </summary>
    Private Function writeAS_RTEFile() As Boolean

        Dim blnFirstRecord As Boolean
        Dim i As Integer
        Dim swRTE As StreamWriter

        'Open AS_RTE.txt
        Try
            ' StreamWriter truncates the existing index, and the whole list is then written back
            ' from the combo items.
            swRTE = New StreamWriter(getASRouteDir().ToString & "AS_RTE.txt")
        Catch ex As IO.IOException
            MsgBox("AS_RTE.txt could not be written." & vbCrLf & "Error message: " & ex.Message)
            Return False
        End Try

        'Write AS_RTE.txt file
        blnFirstRecord = True
        For i = 0 To cboRteLines.Items.Count - 1
            If i = cboRteLines.SelectedIndex Then
                If Not blnFirstRecord Then
                    swRTE.WriteLine()
                End If

                swRTE.Write(cboRteLines.Items(i).ToString.Split(" ")(0) + vbTab & getRouteName())
                blnFirstRecord = False
            Else
                ' The second token, stripped of its parentheses, is the stored name, or "Free" for
                ' an empty slot.
                If Not cboRteLines.Items(i).ToString.Split(" ")(1).TrimStart("(").TrimEnd(")") = "Free" Then
                    If Not blnFirstRecord Then
                        swRTE.WriteLine()
                    End If

                    swRTE.Write(cboRteLines.Items(i).ToString.Split(" ")(0) + vbTab + cboRteLines.Items(i).ToString.Split(" ")(1).TrimStart("(").TrimEnd(")"))

                    blnFirstRecord = False
                End If
            End If
        Next
        swRTE.Close()

    End Function

    ''' <summary>
    ''' Stores on each waypoint the great-circle length of the leg to the next one, in nautical
    ''' miles. The last waypoint keeps 0.
    ''' </summary>
    Private Function calculateDistances()

        For i As Integer = 0 To 39
            Try
                ' Relies on unused slots having empty names, which clearRoute restores after each
                ' conversion and after a plan refused for too many waypoints. At i = 39 the i + 1
                ' index raises IndexOutOfRangeException, which is swallowed.
                If Not wptWaypoints(i).strName = "" And Not wptWaypoints(i + 1).strName = "" Then
                    ' GCircleDistance takes longitude before latitude and returns metres. Dividing
                    ' by 1000 gives kilometres and by 1.852 gives nautical miles, so 111195 m
                    ' becomes about 60.04 nm.
                    wptWaypoints(i).dblDistance = Me.GCircleDistance(wptWaypoints(i).dblLongitude, wptWaypoints(i).dblLatitude, wptWaypoints(i + 1).dblLongitude, wptWaypoints(i + 1).dblLatitude) / 1000 / 1.852
                End If
            Catch ex As IndexOutOfRangeException
                'Continue processing
            End Try
        Next

    End Function

    ''' <summary>
    ''' Rereads the source file from its start, looking for an AppVersion line. A value starting
    ''' with 9 returns True, which selects the later field layout in getWaypoint. It runs once for
    ''' every waypoint line.
    ''' </summary>
    Private Function getSourceFileVersion() As Boolean

        Dim srPLN As StreamReader
        Dim strLine As String

        Try
            srPLN = New StreamReader(txtSourceFile.Text)

            Do
                strLine = srPLN.ReadLine
                ' When no AppVersion line matches, strLine reaches Nothing and StartsWith throws.
                ' The empty catch then leads to the False result.
                If strLine.StartsWith("AppVersion") Then
                    If strLine.Split("=")(1).StartsWith("9") Then
                        srPLN.Close()
                        Return True
                    End If
                End If
            Loop Until strLine Is Nothing
        Catch ex As Exception
        End Try

        srPLN.Close()

        Return False

    End Function

    ''' <summary>
    ''' Picks the name, latitude and longitude by field position: 3, 5 and 6 when the file reports
    ''' version 9, otherwise 0, 2 and 3. Names are cut to three characters, so "ABCD" becomes "ABC".
    ''' </summary>
    Private Function getWaypoint(ByVal strPLNLine As String) As structWayPoint

        Dim intLat, intLong, intName As Integer
        Dim saTemp(7) As String
        Dim wpTemp As structWayPoint

        If getSourceFileVersion() Then
            intName = 3
            intLat = 5
            intLong = 6
        Else
            intName = 0
            intLat = 2
            intLong = 3
        End If

        saTemp = strPLNLine.Split(",")

        If saTemp(intName).Trim.Length > 3 Then
            wpTemp.strName = saTemp(intName).Trim.Substring(0, 3)
        Else
            wpTemp.strName = saTemp(intName).Trim
        End If

        ' CDbl parses with the current culture, the same separator ConvertCoord wrote.
        wpTemp.dblLatitude = CDbl(ConvertCoord(saTemp(intLat).Trim))
        wpTemp.dblLongitude = CDbl(ConvertCoord(saTemp(intLong).Trim))
        wpTemp.dblDistance = 0
        wpTemp.intEODLine = 0
        wpTemp.intEODDist = 0
        wpTemp.intEODAlt = 0
        wpTemp.intEODSpeed = 0

        Return wpTemp

    End Function

    ''' <summary>
    ''' Holds one route point. dblDistance is the leg to the next point in nautical miles. The four
    ''' intEOD fields stay 0 except on the single point setEODData marks, where intEODLine is 2.
    ''' </summary>
    Private Structure structWayPoint
        Dim strName As String
        Dim dblLongitude As Double
        Dim dblLatitude As Double
        Dim dblDistance As Double
        Dim intEODLine As Integer
        Dim intEODDist As Integer
        Dim intEODAlt As Integer
        Dim intEODSpeed As Integer
    End Structure

    ''' <summary>
    ''' Holds the executable folder read from the registry, or an empty string when it is not found.
    ''' It is the base of the destination dialog's start folder.
    ''' </summary>
    Private strFSInstallDir As String

    ''' <summary>
    ''' Holds 40 fixed slots, 0 to 39, shared by the conversion steps. Unused slots have empty
    ''' names.
    ''' </summary>
    Private wptWaypoints(39) As structWayPoint
    ''' <summary>
    ''' Holds the waypoint count of the current conversion, which setEODData uses as its upper
    ''' bound.
    ''' </summary>
    Private iNumWaypoints As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim regKey As RegistryKey

        ' OpenSubKey returns Nothing when the key is absent, so GetValue below raises the
        ' NullReferenceException handled here.
        regKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Microsoft Games\Flight Simulator\9.0")

        Try
            strFSInstallDir = regKey.GetValue("EXE Path")
            sbStatus.Text = "FS9 found in " + strFSInstallDir
        Catch ex As NullReferenceException
            strFSInstallDir = ""
            sbStatus.Text = "FS9 not found!"
        End Try

    End Sub


    Private Sub btnOpenDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDestination.Click
        Dim fd As New SaveFileDialog

        fd.Filter = "AeroSim Flightplan (*.txt)|*.txt|All files (*.*)|*.*"
        fd.InitialDirectory = strFSInstallDir & "\Gauges\AS_CL2\routes"
        fd.ShowDialog()

        txtDestinationFile.Text = fd.FileName

        ' The index is read from the chosen destination's folder, so picking a destination also
        ' fills the slot list.
        readAS_RTE()
    End Sub

    ''' <summary>
    ''' Walks back from the last waypoint, summing legs, so that dblTempDist is waypoint i's
    ''' distance to the end. It finds the leg containing the point that lies the entered distance
    ''' before the end. The nearer end of that leg gets the altitude, the speed, intEODLine 2 and
    ''' the signed offset from that point.
    ''' </summary>
    Private Function setEODData()

        Dim dblTempDist As Double

        For i As Integer = iNumWaypoints - 1 To 1 Step -1
            dblTempDist += wptWaypoints(i).dblDistance
            ' Both tests are strict, so a distance exactly equal to a waypoint's own distance
            ' marks nothing. Second example, with 30 nm entered: waypoint i is 20 out and the leg
            ' before it is 15, so 20 < 30 and 35 > 30.
            If dblTempDist < CDbl(txtDistEOD.Text) And dblTempDist + wptWaypoints(i - 1).dblDistance > CDbl(txtDistEOD.Text) Then
                ' Example with 30 nm entered: waypoint i is 20 nm out and the leg before it is 50
                ' nm. 30 - 20 = 10 is below 70 - 30 = 40, so waypoint i gets intEODDist -10.
                ' When the test holds, waypoint i gets a value of zero or less.
                If CDbl(txtDistEOD.Text) - dblTempDist < dblTempDist + wptWaypoints(i - 1).dblDistance - CDbl(txtDistEOD.Text) Then
                    wptWaypoints(i).intEODAlt = CInt(txtAltEOD.Text)
                    wptWaypoints(i).intEODLine = 2
                    wptWaypoints(i).intEODSpeed = CInt(txtSpeedEOD.Text)
                    wptWaypoints(i).intEODDist = CInt(dblTempDist - CDbl(txtDistEOD.Text))
                    Exit For
                Else
                    ' Waypoint i-1 is the nearer one here. In that example it is 35 nm out and
                    ' gets intEODDist 35 - 30 = 5, a positive value.
                    wptWaypoints(i - 1).intEODAlt = CInt(txtAltEOD.Text)
                    wptWaypoints(i - 1).intEODLine = 2
                    wptWaypoints(i - 1).intEODSpeed = CInt(txtSpeedEOD.Text)
                    wptWaypoints(i - 1).intEODDist = CInt(dblTempDist + wptWaypoints(i - 1).dblDistance - CDbl(txtDistEOD.Text))
                    Exit For
                End If
            End If
        Next

    End Function


    ''' <summary>
    ''' Takes the origin and destination as longitude, latitude in degrees and returns metres, or
    ''' -9999 on any runtime error. It works from colatitudes and the spherical law of cosines. The
    ''' arc's fraction of a full turn is then multiplied by the full circle length of
    ''' 40030.2178530492 km.
    ''' </summary>
    Public Function GCircleDistance(ByVal dXO As Double, ByVal dYO As Double, ByVal dXD As Double, ByVal dYD As Double) As Double

        On Error GoTo ErrorHandler

        Dim dCPDO As Double
        Dim dCPDD As Double
        Dim dDLON As Double
        Dim DANG As Double
        Dim aang As Double
        Dim RETVAL As Double
        Dim YOLN As Double

        dCPDO = 90 - dYO
        dCPDD = 90 - dYD
        dDLON = dXO - dXD
        If dDLON < 0 Then
            DANG = dDLON * -1
        Else
            DANG = dDLON
        End If

        dCPDO = dCPDO / (180 / Math.PI)
        dCPDD = dCPDD / (180 / Math.PI)
        DANG = DANG / (180 / Math.PI)

        ' YOLN is the cosine of the central angle between the two points.
        YOLN = Math.Cos(dCPDO) * Math.Cos(dCPDD) + (Math.Sin(dCPDO) * Math.Sin(dCPDD) * Math.Cos(DANG))

        ' The values 1 and -1 are handled apart because the arccos form below divides by sqrt(1 -
        ' YOLN^2), which is 0 there. A value of -1 means opposite points, half the circle apart.
        Select Case YOLN
            Case 1
                RETVAL = 0
            Case -1
                RETVAL = 20015.1089265246 * 1000
            Case Else
                ' The expression pi/2 - atan(y/sqrt(1-y^2)) equals arccos(y). Two equator points 1
                ' degree apart give an angle of 0.017453 rad, a fraction of 1/360, and
                ' 40030217.85/360 = 111195 m.
                aang = Math.PI / 2 - Math.Atan(YOLN / Math.Sqrt(1 - Math.Pow(YOLN, 2)))
                YOLN = aang / (2 * Math.PI)
                RETVAL = 40030.2178530492 * 1000 * YOLN
        End Select

        Return RETVAL

ErrorHandler:
        Return -9999

    End Function
    private function getRouteName()
        dim saTempName() as string
        dim strTempName as string

        saTempName = txtDestinationFile.Text.Split(Path.DirectorySeparatorChar)
        strTempName = saTempName(saTempName.Length - 1)

        ' Takes characters 4 to 6 of the file name before its first dot, so "ABCXYZ.txt" gives
        ' "XYZ". A shorter name gives what it has there, so "AS_AB.txt" gives "AB".
        getRouteName = Mid(strTempName.Split(".")(0), 4, 3)
    end function

    private function getASRouteDir()
        dim saTempName() as string

        ' Keeps everything up to and including the last separator. With no destination chosen the
        ' result is Nothing, and ToString in readAS_RTE then raises the NullReferenceException
        ' caught there.
        saTempName = txtDestinationFile.Text.Split(Path.DirectorySeparatorChar)
        dim strTempPath as string

        ' For C:\a\b.txt the pieces are C:, a and b.txt, and the loop joins the first two into
        ' C:\a\.
        for i as integer = 0 to saTempName.Length - 2
            strTempPath &= saTempName(i) & Path.DirectorySeparatorChar

        next
        getASRouteDir = strTempPath

    end function

    ''' <summary>
    ''' Refills cboRteLines with one "NNN (Name)" item per slot from the index. writeAS_RTEFile
    ''' later parses these items by splitting at the space.
    ''' </summary>
    Private Function readAS_RTE()

        Dim srRTE As StreamReader
        Dim strLine As String
        Dim saTemp() As String
        Dim blnWaiting As Boolean

        Do While True
            Try
                ' Removes the first item until the list is empty, when RemoveAt(0) throws and the
                ' loop ends.
                cboRteLines.Items.RemoveAt(0)
            Catch ex As System.ArgumentOutOfRangeException
                'nothing
                Exit Do
            End Try
        Loop

        Try
            srRTE = New StreamReader(getASRouteDir().ToString & "AS_RTE.txt")
        Catch ex As NullReferenceException
            'nothing
            Exit Function
        Catch ex As IO.FileNotFoundException
            ' A missing index shows this message and leaves the list empty.
            MsgBox(ex.Message)
            Exit Function
        End Try

        ' Always lists 42 slots. A line whose slot number is past i waits for its own slot, and
        ' slot i, like each slot past the end of the file, becomes a "Free" entry, so slot 7
        ' appears as "007 (Free)".
        For i As Integer = 0 To 41
            If Not blnWaiting Then strLine = srRTE.ReadLine
            ' The slot number is the leading number before a tab or a space, so Val("007") gives
            ' 7.
            blnWaiting = strLine IsNot Nothing AndAlso Val(strLine.Split(Chr(9), " ")(0)) > i
            If blnWaiting Then
                cboRteLines.Items.Add(Format(i, "000") & " (Free)")
                Continue For
            End If
            Try
                ' Records are tab-separated. A line without a tab has no second element and falls
                ' to the space-separated handler. At end of file strLine is Nothing, which gives a
                ' Free entry.
                saTemp = strLine.Split(Chr(9))
                cboRteLines.Items.Add(saTemp(0) & " (" + saTemp(1) + ")")
            Catch ex As NullReferenceException
                cboRteLines.Items.Add(Format(i, "000") & " (Free)")
            Catch ex As IndexOutOfRangeException When strLine.Contains(" ")
                saTemp = strLine.Split(" ")
                cboRteLines.Items.Add(saTemp(0) & " (" + saTemp(1) + ")")
            Catch ex As Exception
                ' Any other failure shows this message, and no item is added for that slot.
                MsgBox("There was some problem reading the AS_RTE.txt file. Please check the file format and try again.")
            End Try

        Next

        srRTE.Close()

    End Function

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim frmAbout As New Form2

        ' ShowDialog keeps this form blocked until the new Form2 closes.
        frmAbout.ShowDialog()
    End Sub
End Class
