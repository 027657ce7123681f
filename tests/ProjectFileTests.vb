Imports System.IO
Imports System.Reflection

Public Class ProjectFileTests

    ''' <summary>
    ''' Calls a non-public instance method of Form1 by name through reflection and returns its
    ''' result. The name must match exactly one method, because GetMethod by name alone fails when
    ''' overloads exist. An exception thrown inside the method arrives wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Function Run(ByVal f As Form1, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
    End Function

    ''' <summary>
    ''' Writes a non-public instance field of Form1 by name, so a test can set the export folder or
    ''' the current pose without going through the UI.
    ''' </summary>
    Private Shared Sub SetField(ByVal f As Form1, ByVal name As String, ByVal value As Object)
        GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, value)
    End Sub

    ' Creates and shows Form1 as the program does.
    Private Shared Function NewForm() As Form1
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' The fit runs on a pool thread and writes the result boxes when done.
    Private Shared Sub WaitForFit(ByVal f As Form1)
        ' Polls until the fit fills Input5 or 60 seconds pass. DoEvents between the 20 ms sleeps
        ' keeps the form's message loop running while waiting. The Assert after the loop fails the
        ' test on timeout.
        Dim until As DateTime = DateTime.Now.AddSeconds(60)
        Do While f.Input5.Text = String.Empty AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.NotEqual(String.Empty, f.Input5.Text)
    End Sub

    ''' <summary>
    ''' Row i of RobPoints (six values) and row i of RefPoints (three values) are added together
    ''' under the name "P" &amp; i, so the two arrays must keep the same row count.
    ''' </summary>
    Private Shared ReadOnly RobPoints(,) As Double = {{100, 0, 0, 0, 0, 0}, {0, 200, 0, 10, 0, 0}, {0, 0, 300, 0, 20, 0}, {150, 150, 50, 0, 0, 30}}
    Private Shared ReadOnly RefPoints(,) As Double = {{110, 5, 1}, {10, 205, 1.5}, {10, 5, 301}, {160, 155, 51}}

    <Fact>
    Public Sub SavedProjectOpensInANewWindowWithTheSameValuesAndFit()
        ' Fills a project and fits it, saves it over an oversized file, then opens it in a fresh
        ' window and expects the same texts, rows and fitted pose.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "talmeto-roundtrip.tmt")
        Dim target As Kinematics.Pose
        Dim f As Form1 = NewForm()
        Try
            f.InputBox.Text = "Customer"
            f.ScaleBox.Text = "R1"
            f.OffsetBox.Text = "SN 7"
            f.Selector1.Text = "Type B2"
            f.DatePicker1.Value = New DateTime(2020, 5, 17)
            For i As Integer = 0 To 3
                Run(f, "AddMeasurementRow", "P" & i, RobPoints(i, 0), RobPoints(i, 1), RobPoints(i, 2), RobPoints(i, 3), RobPoints(i, 4), RobPoints(i, 5))
                Run(f, "AddSummaryRow", "P" & i, RefPoints(i, 0), RefPoints(i, 1), RefPoints(i, 2))
            Next
            ' With the rows just added, this starts the fit that WaitForFit waits for.
            Run(f, "ResetCalibrationListViews")
            WaitForFit(f)
            ' The fitted pose is kept so the reloaded window can be checked against it after the
            ' shared value is cleared.
            target = Kinematics.TargetPose
            ' The file held more than the project before: saving replaces all of it.
            File.WriteAllBytes(path, New Byte(99999) {})
            Run(f, "SaveProject", path)
            Assert.True(New FileInfo(path).Length < 100000)
            ' The caption after saving is the file name without its extension, " - ", then the
            ' product name and version, here "talmeto-roundtrip - " followed by both.
            Assert.Equal("talmeto-roundtrip - " & f.ProductName & " " & f.ProductVersion, f.Text)
        Finally
            f.Dispose()
        End Try
        ' With the shared TargetPose cleared, the later equality can only hold if loading the
        ' project ran the fit again.
        Kinematics.TargetPose = Nothing

        f = NewForm()
        Try
            Run(f, "LoadProject", path)
            WaitForFit(f)
            Assert.Equal({"Customer", "R1", "SN 7", "Type B2"}, {f.InputBox.Text, f.ScaleBox.Text, f.OffsetBox.Text, f.Selector1.Text})
            Assert.Equal(New DateTime(2020, 5, 17), f.DatePicker1.Value.Date)
            Assert.Equal(4, f.HistoryList.Items.Count)
            ' Reads subitems 0 and 7 to 12 of HistoryList row 3: c = 0 reads the name, c = 1 maps
            ' to subitem 7 and c = 6 to subitem 12, which hold P3's six values from RobPoints.
            Assert.Equal({"P3", "150", "150", "50", "0", "0", "30"}, Enumerable.Range(0, 7).Select(Function(c) f.HistoryList.Items(3).SubItems(If(c = 0, 0, c + 6)).Text).ToArray())
            ' ResultList keeps the name in subitem 0 and the three reference values in subitems 4
            ' to 6. Commas become dots so that "1,5" under a comma-decimal culture still matches
            ' "1.5".
            Assert.Equal({"P1", "10", "205", "1.5"}, Enumerable.Range(0, 4).Select(Function(c) f.ResultList.Items(1).SubItems(If(c = 0, 0, c + 3)).Text.Replace(",", ".")).ToArray())
            Assert.Equal(target, Kinematics.TargetPose)
            Assert.Equal("talmeto-roundtrip - " & f.ProductName & " " & f.ProductVersion, f.Text)
        Finally
            f.Dispose()
            File.Delete(path)
        End Try
    End Sub

    ' Answers the export's own dialog with base 3 / tool 4 (wobj1 / tool1 for B) and accepts the
    ' file dialog's proposed name in the export folder; an error message is closed.
    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        ' The open forms are copied to a list first, because accepting or closing a dialog changes
        ' Application.OpenForms during the loop. The timer calling this still ticks while the
        ' export waits in a modal dialog, since ShowDialog runs its own message loop.
        For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' This dialog gets base 3 and tool 4, the numbers the expected brand A file carries as
            ' BASE[3] and TOOL[4].
            If TypeOf d Is FormComauExport Then
                CType(d, FormComauExport).TxtBase.Value = 3
                CType(d, FormComauExport).TxtTool.Value = 4
                d.AcceptButton.PerformClick()
            ElseIf TypeOf d Is FormAbbExport Then
                ' txtBase stands beside "Tool:", txtTool beside "Base".
                CType(d, FormAbbExport).GetTxtBase().Text = "tool1"
                CType(d, FormAbbExport).GetTxtTool().Text = "wobj1"
                d.AcceptButton.PerformClick()
            ElseIf d.GetType().Name = "DialogForm" AndAlso d.Visible Then
                d.AcceptButton.PerformClick()
            ElseIf d.GetType().Name = "MessageBoxForm" Then
                d.Close()
            End If
        Next
    End Sub

    <Theory>
    <InlineData("A")>
    <InlineData("B")>
    <InlineData("D")>
    Public Sub RobotExportWritesTheBrandsTemplateFilledWithTheFrame(ByVal brand As String)
        ' Each brand gets its own emptied folder, so the file list afterwards holds only what this
        ' export wrote.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "talmeto-export-" & brand)
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        Dim target As New Kinematics.Pose With {.PositionX = 1200.5, .PositionY = -40, .PositionZ = 800, .AngleX = 90, .AngleY = -1.5, .AngleZ = 0.25}
        ' The tool pose sets only positions and leaves its angles at their defaults.
        Dim tool As New Kinematics.Pose With {.PositionX = -2.5, .PositionY = 3, .PositionZ = 150}
        Dim f As Form1 = NewForm()
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, AddressOf AnswerDialogs
        Try
            ' The brand comes from the radio named "OptionRadio" plus the letter. ScaleBox "R1" is
            ' the prefix of every expected file name.
            CType(f.OptionsFlow.Controls("OptionRadio" & brand), RadioButton).Checked = True
            f.ScaleBox.Text = "R1"
            SetField(f, "ExportDirectory", dir)
            SetField(f, "CurrentPose", tool)
            Kinematics.TargetPose = target
            ' The timer runs only around the export call and answers its dialogs every 200 ms.
            closer.Start()
            Run(f, "OnSaveExportClick", Nothing, EventArgs.Empty)
            closer.Stop()
            ' Names are sorted, so for brand D "R1_Program.DAT" comes before "R1_Program.SRC" and
            ' files(0) is the DAT file.
            Dim files As String() = Directory.GetFiles(dir).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n).ToArray()
            Dim nl As String = vbCrLf
            Select Case brand
                Case "A"
                    Assert.Equal({"R1_Comau.DTG"}, files)
                    Assert.Equal("; R1_Comau" & nl & "BASE[3] = {" & Kinematics.PoseToString(target) & "}" & nl & "TOOL[4] = {" & Kinematics.PoseToString(tool) & "}" & nl,
                                 File.ReadAllText(IO.Path.Combine(dir, files(0))))
                Case "B"
                    Assert.Equal({"R1_ABB.MOD"}, files)
                    ' tool1 carries the tool pose and wobj1 the fitted target, each as a
                    ' quaternion pose, matching the names AnswerDialogs typed.
                    Assert.Equal("MODULE R1_ABB" & nl & "  tool1 := " & Kinematics.QuaternionPoseToString(Kinematics.ToQuaternionPose(tool)) & ";" & nl &
                                 "  wobj1 := " & Kinematics.QuaternionPoseToString(Kinematics.ToQuaternionPose(target)) & ";" & nl & "ENDMODULE" & nl,
                                 File.ReadAllText(IO.Path.Combine(dir, files(0))))
                Case "D"
                    ' Brand D formats lengths and angles with two separate format strings. The SRC
                    ' file holds only the tool position, and the DAT file holds the target
                    ' converted to an Euler pose.
                    Dim lf As String = StringTable.GetString(534138843), af As String = StringTable.GetString(534138867)
                    Dim euler As Kinematics.EulerPose = Kinematics.ToEulerPose(target)
                    Assert.Equal({"R1_Program.DAT", "R1_Program.SRC"}, files)
                    Assert.Equal("; R1_Program.SRC" & nl & "TOOL[4] = {X " & tool.PositionX.ToString(lf) & ", Y " & tool.PositionY.ToString(lf) & ", Z " & tool.PositionZ.ToString(lf) & "}" & nl,
                                 File.ReadAllText(IO.Path.Combine(dir, files(1))))
                    Assert.Equal("; R1_Program.DAT" & nl & "BASE[3] = {X " & euler.PositionX.ToString(lf) & ", Y " & euler.PositionY.ToString(lf) & ", Z " & euler.PositionZ.ToString(lf) &
                                 ", A " & euler.Alpha.ToString(af) & ", B " & euler.Beta.ToString(af) & ", C " & euler.Gamma.ToString(af) & "}" & nl,
                                 File.ReadAllText(IO.Path.Combine(dir, files(0))))
            End Select
        Finally
            closer.Dispose()
            f.Dispose()
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ReportTextHoldsTheFrameAndBothLists()
        Dim f As Form1 = NewForm()
        Try
            ' One measurement row, one summary row and a current pose with positions -1, 2, 3 feed
            ' the report.
            Run(f, "AddMeasurementRow", "P1", 100.5, -2, 3, 0, 10, 20)
            Run(f, "AddSummaryRow", "Q1", 7, 8.25, -9)
            SetField(f, "CurrentPose", New Kinematics.Pose With {.PositionX = -1, .PositionY = 2, .PositionZ = 3})
            Dim lf As String = StringTable.abr(534138843)
            ' Splitting on CRLF before LF keeps a CR from trailing each line when the text uses
            ' CRLF, so either line ending gives the same lines.
            Dim lines As String() = CStr(Run(f, "BuildReportText")).Split({vbCrLf, vbLf}, StringSplitOptions.None)
            ' The first line is a header, and the second holds the pose's three positions,
            ' tab-separated, in the length format.
            Assert.Equal({StringTable.abr(534147956), (-1).ToString(lf) & vbTab & 2.ToString(lf) & vbTab & 3.ToString(lf)}, lines.Take(2).ToArray())
            ' 100.5 and 8.25 are formatted with the current culture, so the expected decimal
            ' separator follows it.
            Assert.Contains("P1" & vbTab & (100.5).ToString & vbTab & "-2" & vbTab & "3" & vbTab & "0" & vbTab & "10" & vbTab & "20", lines)
            Assert.Contains("Q1" & vbTab & "7" & vbTab & (8.25).ToString & vbTab & "-9", lines)
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
