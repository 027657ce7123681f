''' <summary>
''' Checks the results page of Form1 after a real five-point fit: the refusal shown by
''' OnConfirmLicenseUse, the fitted frame in each display notation, and copying the robot frame to
''' the clipboard. ShowFitted prepares each test on the My.Forms default instance by adding
''' measurement and reference rows, starting the fit and waiting up to 20 seconds for Input13 to
''' fill. The shared Kinematics.TargetPose then holds the fitted pose that the assertions format and
''' compare. Each test disposes the form when done.
''' </summary>
Public Class ResultsTests

    Private Shared Function Run(ByVal f As Form1, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, args)
    End Function

    ' The program's main form (My.Forms.Form1), shown, with a fit of five points done the way the
    ' coordinates page does it: rows added, then ResetCalibrationListViews.
    Private Shared Function ShowFitted() As Form1
        Dim f As Form1 = ObjectProviders.GetFormsInstance().Form1
        f.Show()
        Application.DoEvents()
        Dim pts(,) As Double = {{100, 200, 300}, {600, 210, 320}, {120, 700, 330}, {130, 220, 800}, {500, 600, 700}}
        For i As Integer = 0 To 4
            Run(f, "AddMeasurementRow", "P" & i, pts(i, 0), pts(i, 1), pts(i, 2), 10.0 + i, 20.0, 30.0)
            ' The reference frame: turned 90 degrees about Z and moved.
            Run(f, "AddSummaryRow", "R" & i, 1000 - pts(i, 1), 500 + pts(i, 0), 100 + pts(i, 2))
        Next
        Run(f, "ResetCalibrationListViews")
        Dim until As Date = Now.AddSeconds(20)
        While f.Input13.Text = String.Empty AndAlso Now < until
            Application.DoEvents()
        End While
        Assert.NotEqual(String.Empty, f.Input13.Text)
        Return f
    End Function

    <Fact>
    Public Sub ShowResultWithNoDongleIsRefusedAndResultsStayHidden()
        Dim f As Form1 = ShowFitted()
        Try
            Dim captions As New List(Of String)
            Dim answer As New Timer With {.Interval = 200}
            ' Each tick handles one modal box other than the form: the first gets Yes, every later
            ' one OK. Setting DialogResult closes a modal form, and the captions are recorded in
            ' the order the boxes appear.
            AddHandler answer.Tick, Sub()
                                        For Each box As Form In Application.OpenForms
                                            If box IsNot f AndAlso box.Modal Then
                                                captions.Add(box.Text)
                                                box.DialogResult = If(captions.Count = 1, DialogResult.Yes, DialogResult.OK)
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            Run(f, "OnConfirmLicenseUse", f.ActionButton1, EventArgs.Empty)
            answer.Dispose()
            ' Expected order: the confirmation caption, then the translated error caption.
            Assert.Equal({Localizer.FormatTranslated(StringTable.abr(534144937), Nothing), Localizer.FormatTranslated("ERROR", Nothing)}, captions)
            ' After the refusal, AllowEmpty stays False, which holds Next back. Grid3 sits at
            ' child index 0, the front of Panel1's z-order.
            Assert.False(f.wpResult.AllowEmpty)
            Assert.Equal(0, f.Panel1.Controls.GetChildIndex(f.Grid3))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EachDisplayModeShowsTheFittedFrameInItsNotation()
        Dim f As Form1 = ShowFitted()
        Try
            Dim target As Kinematics.Pose = Kinematics.TargetPose
            ' Each option rewrites Input14 as soon as it is checked: Option4 quaternion, Option6
            ' spherical, Option5 ZYX, and Option3 the plain pose between two table strings.
            f.Option4.Checked = True
            Assert.Equal(Kinematics.QuaternionPoseToString(Kinematics.ToQuaternionPose(target)), f.Input14.Text)
            f.Option6.Checked = True
            Assert.Equal(Kinematics.SphericalPoseToString(Kinematics.ToSphericalPose(target)), f.Input14.Text)
            f.Option5.Checked = True
            Assert.Equal(Kinematics.PoseToStringZyx(target), f.Input14.Text)
            f.Option3.Checked = True
            Assert.Equal(StringTable.abr(534145969) & Kinematics.PoseToString(target) & StringTable.abr(534145977), f.Input14.Text)
            Assert.NotEqual(String.Empty, f.Input13.Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RobotFrameCopyPutsTheSixBoxesOnTheClipboard()
        Dim f As Form1 = ShowFitted()
        Try
            Run(f, "CopyRobotInfoToClipboard", f.Picture2, EventArgs.Empty)
            ' Expected clipboard text is the six boxes in this order, joined by tabs.
            Assert.Equal(String.Join(vbTab, f.SlopeBox.Text, f.InterceptBox.Text, f.Input1.Text, f.Input2.Text, f.Input3.Text, f.Input4.Text), Clipboard.GetText())
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
