''' <summary>
''' Drives Form1's coordinates page by calling its private methods through reflection, either adding
''' rows or loading files. The results are read back from the lists, the result boxes and the shared
''' Kinematics state. The fit tests build robot points by moving reference points with a known
''' frame. They then check that the fit started by the list check recovers that frame and keeps each
''' point's own error.
''' </summary>
Public Class PointsTests

    ''' <summary>
    ''' Invokes a private instance method by name. The args must match its parameters in count and
    ''' type, and an exception thrown inside it arrives wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Function Run(ByVal f As Form1, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, args)
    End Function

    ' A shown Form1 on its coordinates page, as the wizard shows it.
    Private Shared Function ShowPointsPage() As Form1
        Dim f As New Form1
        ' The form is shown and pumped before the wizard is moved, so its handles and first page
        ' exist.
        f.Show()
        Application.DoEvents()
        f.wcMain.ShowPage(f.wpCoordinates, False)
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function TempFile(ByVal text As String) As String
        ' GetTempFileName creates a new empty file, which is then overwritten with the given text.
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    ''' <summary>
    ''' This is the known frame that maps reference points to robot points; the fit tests must get
    ''' it back.
    ''' </summary>
    Private Shared ReadOnly Frame As New Kinematics.Pose With {.PositionX = 1200, .PositionY = -350, .PositionZ = 640, .AngleX = 30, .AngleY = -12, .AngleZ = 7}

    ' Adds five robot rows and their reference rows, the references moved by noise, and waits
    ' for the fit that the list check starts.
    Private Shared Sub AddPointsAndFit(ByVal f As Form1, ByVal noise As Double(,))
        ' Five reference points that do not lie in one plane; the fourth lies well above the
        ' others.
        Dim refs As Double(,) = {{100, 50, 20}, {700, 80, 30}, {150, 600, 40}, {120, 90, 500}, {500, 450, 300}}
        For i As Integer = 0 To 4
            Dim reference As New Kinematics.Pose With {.PositionX = refs(i, 0), .PositionY = refs(i, 1), .PositionZ = refs(i, 2)}
            ' The robot rows turn the tool differently at each point, so the tool offset search
            ' finds no offset and the fit gives back the frame.
            Dim robot As Kinematics.Pose = Kinematics.ComposePoses(Frame, reference)
            If i = 0 Then
                ' The first robot point lies straight in front of the robot: its Y is exactly 0.
                robot.PositionY = 0
                ' The reference point is recomputed from the changed robot point with the inverse
                ' frame, so the pair still matches the frame exactly.
                reference = Kinematics.ComposePoses(Kinematics.InversePose(Frame), robot)
            End If
            ' The robot row holds a name, a position and three angles that differ per row; for
            ' example, row 2 gets 20, -10 and 30.
            Run(f, "AddMeasurementRow", "P" & i, robot.PositionX, robot.PositionY, robot.PositionZ, i * 10.0, -i * 5.0, i * 15.0)
            ' The reference row has row i's noise added on each axis, so an all-zero noise array
            ' gives an exact fit.
            Run(f, "AddSummaryRow", "R" & i, reference.PositionX + noise(i, 0), reference.PositionY + noise(i, 1), reference.PositionZ + noise(i, 2))
        Next
        ' This call runs the list check, which starts the fit.
        Run(f, "ResetCalibrationListViews")
        Dim until As Date = Now.AddSeconds(60)
        ' The fit is finished once Input5 holds text. The loop pumps messages while it waits and
        ' gives up after 60 seconds, which leaves the asserts to fail.
        Do While f.Input5.Text = String.Empty AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub MatchingListsRunTheFitIntoTheResultBoxes()
        Dim f As Form1 = ShowPointsPage()
        Try
            ' New Double(4, 2) is a 5 by 3 array of zeros, so no noise is added.
            AddPointsAndFit(f, New Double(4, 2) {})
            ' With matching lists the mismatch caption stays hidden and the page's AllowEmpty is
            ' set.
            Assert.False(f.Caption35.Visible)
            Assert.True(f.wpCoordinates.AllowEmpty)
            Assert.NotEqual(String.Empty, f.Input5.Text)
            ' The fitted X and Z must lie within one decimal place of the frame's values.
            Assert.Equal(Frame.PositionX, Kinematics.TargetPose.PositionX, 1)
            Assert.Equal(Frame.PositionZ, Kinematics.TargetPose.PositionZ, 1)
            ' The angle box shows the fitted angle through the hidden angle format.
            Assert.Equal(Frame.AngleZ.ToString(StringTable.GetString(534138820)), f.Input2.Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EachPointKeepsItsOwnErrorAndTheMeanIsTheirs()
        Dim f As Form1 = ShowPointsPage()
        Try
            AddPointsAndFit(f, {{0.05, -0.02, 0.01}, {-0.03, 0.04, 0}, {0.02, 0.03, -0.05}, {0, -0.04, 0.03}, {-0.05, 0.01, 0.02}})
            Dim field = Function(name As String) GetType(Form1).GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)
            ' RobotSamples and _slotUnits are private fields of Form1, read by name.
            Dim samples = DirectCast(field("RobotSamples"), Kinematics.Quaternion())
            ' For each chosen point i, counting from 1, _slotUnits holds the index of that point's
            ' sample as text.
            Dim slots = DirectCast(field("_slotUnits"), String())
            Dim sum As Double = 0
            For i As Integer = 1 To 5
                ' The i-th chosen point: its nominal and its measured point brought through the fit.
                Dim own As Double = Kinematics.PositionDistance(Kinematics.DhParams(i), Kinematics.JointPoses(i))
                ' Each sample's Z must hold its own point's error to nine decimal places.
                Assert.Equal(own, samples(CInt(slots(i))).Z, 9)
                sum += own
            Next
            ' The noise differs per point, so the first point's error is not the mean. This rules
            ' out every slot simply showing the mean.
            Assert.NotEqual(sum / 5, samples(CInt(slots(1))).Z, 9)
            ' _meanDeviation.Z is the plain mean of the five errors.
            Assert.Equal(sum / 5, DirectCast(field("_meanDeviation"), Kinematics.Quaternion).Z, 9)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MismatchedListsShowTheMessageAndNoFit()
        Dim f As Form1 = ShowPointsPage()
        Try
            For i As Integer = 1 To 4
                Run(f, "AddSummaryRow", "R" & i, i * 100.0, 1.0, 1.0)
                ' The loop makes four reference rows but only three robot rows, so the counts
                ' differ and the check shows the message instead of fitting.
                If i < 4 Then Run(f, "AddMeasurementRow", "P" & i, i * 100.0, 1.0, 1.0, 0.0, 0.0, 0.0)
            Next
            Run(f, "ResetCalibrationListViews")
            Assert.True(f.Caption35.Visible)
            ' The expected text is a prefix followed by a translated text, both taken from the
            ' string table by id.
            Assert.Equal(StringTable.abr(534144541) & Localizer.FormatTranslated(StringTable.abr(534144524), Nothing), f.Caption35.Text)
            Assert.False(f.wpCoordinates.AllowEmpty)
            ' LinkCount is 0, so no points were handed to the kinematics.
            Assert.Equal(0, Kinematics.LinkCount)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CtrlVItemPastesTabbedLinesIntoTheFocusedList()
        Dim f As Form1 = ShowPointsPage()
        Try
            ' The paste item is enabled once the coordinates page has shown.
            Assert.True(f.ToolStripMenuItem2.Enabled)
            ' Two tab-separated lines: the first has a name, three coordinates and three angles;
            ' the second has only a name and coordinates.
            Clipboard.SetText("A" & vbTab & "1.5" & vbTab & "2" & vbTab & "3" & vbTab & "10" & vbTab & "20" & vbTab & "30" & vbCrLf & "B" & vbTab & "4" & vbTab & "5" & vbTab & "6" & vbCrLf)
            f.Activate()
            ' Focus decides which list receives the paste, so HistoryList gets both rows and
            ' ResultList stays empty.
            f.HistoryList.Focus()
            Application.DoEvents()
            f.ToolStripMenuItem2.PerformClick()
            Assert.Equal(2, f.HistoryList.Items.Count)
            Dim a As ListViewItem = f.HistoryList.Items(0)
            ' Pasted values start at sub-item 7: items 7 to 9 hold X, Y and Z, and 10 to 12 hold
            ' the angles.
            Assert.Equal({"A", "1.5", "2", "3", "10", "20", "30"}, {a.Text, a.SubItems(7).Text, a.SubItems(8).Text, a.SubItems(9).Text, a.SubItems(10).Text, a.SubItems(11).Text, a.SubItems(12).Text})
            Assert.Equal("6", f.HistoryList.Items(1).SubItems(9).Text)
            Assert.Equal(0, f.ResultList.Items.Count)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PointFileLoaderReadsEachSeparator()
        Dim f As Form1 = ShowPointsPage()
        Try
            ' Each line uses a different separator: semicolon, comma, tab or space. The first
            ' line, with five fields, takes its second field A as the name. The tab line has only
            ' three numbers and gets the generated name G1.
            Run(f, "LoadPointFile", TempFile("G;A;1.5;2;3" & vbCrLf & "B;4;5;6" & vbCrLf & "C,7,8,9" & vbCrLf & "10" & vbTab & "11" & vbTab & "12" & vbCrLf & "D 13 14 15"))
            Assert.Equal({"A", "B", "C", "G1", "D"}, f.ResultList.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray())
            ' Reference coordinates sit in sub-items 4 to 6.
            Assert.Equal({"1.5", "2", "3"}, {f.ResultList.Items(0).SubItems(4).Text, f.ResultList.Items(0).SubItems(5).Text, f.ResultList.Items(0).SubItems(6).Text})
            Assert.Equal("12", f.ResultList.Items(3).SubItems(6).Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PointTableLoaderTakesOnlyCartesianRows()
        Dim f As Form1 = ShowPointsPage()
        Try
            ' The table uses semicolons with quoted fields. Only the row whose fourth field is
            ' Kartesich is taken, with fields eight to ten as its coordinates; the Joint row is
            ' skipped.
            Run(f, "LoadPointTable", TempFile("1;x;""P1"";""Kartesich"";;;;""1.5"";""2"";""3""" & vbCrLf & "2;x;""P2"";""Joint"";;;;4;5;6"))
            Assert.Equal(1, f.ResultList.Items.Count)
            Assert.Equal({"P1", "1.5", "2", "3"}, {f.ResultList.Items(0).Text, f.ResultList.Items(0).SubItems(4).Text, f.ResultList.Items(0).SubItems(5).Text, f.ResultList.Items(0).SubItems(6).Text})
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MeasurementLogLoaderTakesEachObservationBlock()
        Dim f As Form1 = ShowPointsPage()
        Try
            ' Each block opens with a *OBSn| line, which becomes the row name, followed by six
            ' tab-separated values with units.
            Dim block As Func(Of Integer, String, String) = Function(n, x) "*OBS" & n & "|" & vbCrLf & "Delta X" & vbTab & x & " ,mm" & vbCrLf & "Delta Y" & vbTab & "-2.5 ,mm" & vbCrLf &
                "Delta Z" & vbTab & "3 ,mm" & vbCrLf & "Az Error" & vbTab & "0.1 ,deg" & vbCrLf & "El Error" & vbTab & "0.2 ,deg" & vbCrLf & "Roll Error" & vbTab & "0.3 ,deg" & vbCrLf
            ' A failed import shows its error; the timer closes it.
            Dim closer As New Timer With {.Interval = 200}
            ' The timer closes any MessageBoxForm the import shows, so the import call can return.
            AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(d) d.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(d) d.Close())
            closer.Start()
            ' There are two observations, each after a *SUMMARY line, and the leading header line
            ' yields no row.
            Run(f, "ImportMeasurementLog", TempFile("header" & vbCrLf & "*SUMMARY" & vbCrLf & block(12, "1.5") & "*SUMMARY" & vbCrLf & block(13, "4")))
            closer.Dispose()
            Assert.Equal({"*OBS12|", "*OBS13|"}, f.HistoryList.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray())
            Dim first As ListViewItem = f.HistoryList.Items(0)
            ' Sub-items 10 to 12 hold Roll, El and Az, the reverse of the file's order. Commas are
            ' turned into points so the check does not depend on the decimal separator.
            Assert.Equal({"1.5", "-2.5", "3", "0.3", "0.2", "0.1"}, Enumerable.Range(7, 6).Select(Function(c) first.SubItems(c).Text.Replace(",", ".")).ToArray())
            Assert.Equal("4", f.HistoryList.Items(1).SubItems(7).Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DroppedFileMovesNoListItem()
        Dim f As Form1 = ShowPointsPage()
        Try
            For i As Integer = 0 To 2
                Run(f, "AddSummaryRow", "R" & i, i * 100.0, 1.0, 1.0)
            Next
            f.ResultList.Items(0).Selected = True
            ' This screen point lies two pixels inside the last item, where the drop lands.
            Dim onLast As Point = f.ResultList.PointToScreen(f.ResultList.Items(2).Bounds.Location + New Size(2, 2))
            Dim drop As New DataObject(DataFormats.FileDrop, New String() {TempFile("P1;1;2;3")})
            ' A file is dropped onto the list while R0 is selected, and the list order must stay
            ' R0, R1, R2.
            Run(f, "CalibrationLV_DragDrop", f.ResultList, New DragEventArgs(drop, 0, onLast.X, onLast.Y, DragDropEffects.All, DragDropEffects.All))
            Assert.Equal({"R0", "R1", "R2"}, f.ResultList.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TabDelimitedLoaderDropsSpacesAndExtraFields()
        Dim f As Form1 = ShowPointsPage()
        Try
            ' On the first line the space in "P 1" is removed and the fifth field, 99, is dropped.
            ' The second line, with semicolons and only two values, yields no row.
            Run(f, "LoadTabDelimitedPoints", TempFile("P 1" & vbTab & "1.5" & vbTab & "2" & vbTab & "3" & vbTab & "99" & vbCrLf & "P2;4;5"))
            Assert.Equal(1, f.ResultList.Items.Count)
            Assert.Equal({"P1", "1.5", "3"}, {f.ResultList.Items(0).Text, f.ResultList.Items(0).SubItems(4).Text, f.ResultList.Items(0).SubItems(6).Text})
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
