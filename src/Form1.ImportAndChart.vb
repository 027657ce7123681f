' Loads pose data from three text-file layouts into the history list, draws a per-link chart of
' the sample values, refreshes the pose captions for the selected display mode, fills the type
' selector, and saves or restores one default project record. Each importer reads the whole file
' with ReadAllLines, scans it line by line, and passes each recognised record to
' AddMeasurementRow, which writes a formatted and a raw copy of the six values. DrawChart is
' driven by the paint handler and repainted by the Invalidate calls in the unit and scale
' handlers. CaptureDefaults and ApplyDefaults share lstDefaults and DefaultsFilePath through
' StoreDefaultsList and RestoreDefaultsList.
Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits Form


#Region "HELPER FUNCTIONS"

    'To open a measurement file of Version x
    Private Sub ImportPositionsFile(ByVal strFile As String)
        'Variables Declaration
        Try

            Dim fContent() As String
            ' A missing file returns silently, with no message and no rows added.
            If Not IO.File.Exists(strFile) Then
                Exit Sub
            End If

            'Text file read
            fContent = File.ReadAllLines(strFile)

            'Line Browsing
            For Each strL As String In fContent
                ' Only lines with at least three comma fields are examined; shorter lines are
                ' skipped.
                Dim CommaList() As String = Strings.Split(strL, ",")
                If CommaList.Length > 2 Then

                    ' The case-insensitive SUMMARY marker may sit in any of the first three
                    ' fields, and its position decides which field holds the name.
                    If (CommaList(0).ToUpper = "SUMMARY") Or (CommaList(1).ToUpper = "SUMMARY") Or (CommaList(2).ToUpper = "SUMMARY") Then 'This line contains summary data                
                        'Analyze data
                        Dim strActNames As String
                        If CommaList(0).ToUpper = "SUMMARY" Then
                            ' The name is the field after the marker, cut before its first "|" and
                            ' trimmed, so " P1 |x" gives "P1"; a field without "|" makes Mid
                            ' raise, and the Catch below then ends the whole import.
                            strActNames = Mid(CommaList(1), 1, InStr(CommaList(1), "|") - 1).Trim
                        ElseIf CommaList(1).ToUpper = "SUMMARY" Then
                            strActNames = Mid(CommaList(2), 1, InStr(CommaList(2), "|") - 1).Trim
                        ElseIf CommaList(2).ToUpper = "SUMMARY" Then
                            strActNames = Mid(CommaList(3), 1, InStr(CommaList(3), "|") - 1).Trim
                        End If

                        ' The pose text is everything after the first "|" of the whole line, with
                        ' each "{" turned into a space before ParsePose reads it.
                        Dim tmpPos As Kinematics.Pose = Kinematics.ParsePose(Mid(strL, InStr(strL, "|") + 1).Replace("{"c, " "c))
                        AddMeasurementRow(strActNames, tmpPos.PositionX, tmpPos.PositionY, tmpPos.PositionZ, tmpPos.AngleX, tmpPos.AngleY, tmpPos.AngleZ)

                    End If
                End If
            Next

        Catch ex As Exception
            ' Any failure stops the scan at that line; rows added before it stay in the list.
            MessageBox.Show(Localizer.FormatTranslated("Error during file open", Nothing), Localizer.FormatTranslated("ERROR", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'To open a measurement file of Version x+1
    Private Sub ImportProgramFile(ByVal strFile As String)
        'Variables Declaration
        Dim runOrg As Boolean = False
        ' Unlike the other importers this one has no Try, so read or parse errors reach the
        ' caller.
        If Not System.IO.File.Exists(strFile) Then Exit Sub

        'Text file read
        Dim fContent() As String = System.IO.File.ReadAllLines(strFile)

        'Line Browsing
        Dim strFName As String
        ' Works as a two-line state machine: a header line arms runOrg and stores the name, and
        ' the very next line is read as the pose.
        For Each strL As String In fContent
            'Remove control characters
            strL = strL.Trim.Replace(Chr(144), ",").Replace(Chr(149), ",").Replace(ControlChars.Tab, " "c)
            Dim CommaList() As String = Strings.Split(strL, ",")
            ' runOrg is cleared at once, so each header yields exactly one row, taken from the
            ' line right after it whatever that line holds.
            If runOrg Then
                runOrg = False
                ' The whole line is parsed as an Euler pose and converted to a Pose, so the row
                ' holds the converted values and not the raw text.
                Dim Pointval As Kinematics.EulerPose = Kinematics.ParseEulerPose(strL.Trim)
                Dim PointValG As Kinematics.Pose = Kinematics.FromEulerPose(Pointval)
                AddMeasurementRow(strFName, PointValG.PositionX, PointValG.PositionY, PointValG.PositionZ, PointValG.AngleX, PointValG.AngleY, PointValG.AngleZ)
            Else
                If CommaList.Length > 2 Then
                    ' A header needs at least three fields with "results" or "residuals" (any
                    ' case) in the second; its first field becomes the row name.
                    If (CommaList(1).ToLower = "results") OrElse (CommaList(1).ToLower = "residuals") Then
                        strFName = CommaList(0)
                        runOrg = True
                    End If
                End If
            End If


        Next


    End Sub
    ''' <summary>
    ''' Reads observation blocks: each "*OBS" line opens a block, labelled value lines fill a pose,
    ''' and the "Roll Error" line writes the row.
    ''' </summary>
    Private Sub ImportMeasurementLog(ByVal strFile As String)
        Try
            Dim tmpLineNo As Integer = 0
            If Not System.IO.File.Exists(strFile) Then Exit Sub
            Dim fContent() As String = System.IO.File.ReadAllLines(strFile)

            'Line Browsing
            Dim startactiondata As Boolean = False
            Dim startextendeddata As Boolean = False
            Dim tmpPos As Kinematics.Pose

            For Each strL As String In fContent
                Dim CommaList() As String = Strings.Split(strL, ",")

                ' The first "*SUMMARY" line turns parsing on for the rest of the file; this flag
                ' is never cleared.
                If strL.StartsWith("*SUMMARY") Then
                    startactiondata = True
                End If

                If startactiondata Then
                    ' A later "*SUMMARY" line closes any open observation block, so value lines
                    ' after it are ignored until the next "*OBS".
                    If startextendeddata Then
                        If strL.StartsWith("*SUMMARY") Then
                            startextendeddata = False
                        End If
                    End If
                    ' Opening a block resets tmpPos to Kinematics.StartPose, so any field missing
                    ' from the block keeps its start value.
                    If strL.StartsWith("*OBS") Then      'Check Observed pose and results 
                        startextendeddata = True
                        tmpPos = Kinematics.StartPose
                        ' The number sits between "*OBS" and the first "|": "*OBS12|..." gives
                        ' Substring(4, 2) = "12"; a non-numeric value makes Convert raise and ends
                        ' the import.
                        tmpLineNo = Convert.ToInt32(strL.Substring(4, strL.IndexOf("|") - 4))
                    End If
                    If startextendeddata Then
                        ' The value is read from the comma-free copy, starting after its first tab
                        ' and ending one character before the first comma the original line has at
                        ' or after that index. Example: "Delta X" + tab + "1.5 ,mm" gives start 8
                        ' and end 11, so "1.5".
                        If strL.Contains("Delta X") Then
                            Dim tmpStr As String = strL.Replace(",", String.Empty)
                            Dim firstcomma As Integer = tmpStr.IndexOf(vbTab) + 1
                            Dim secondcomma As Integer = strL.IndexOf(",", firstcomma) - 1
                            ' Before conversion the separator from the string table is replaced
                            ' with Kinematics.DecimalSeparator, so the number parses under the
                            ' current culture.
                            tmpPos.PositionX = Convert.ToDouble(tmpStr.Substring(firstcomma, secondcomma - firstcomma).Trim.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                        End If
                        If strL.Contains("Delta Y") Then
                            Dim tmpStr As String = strL.Replace(",", String.Empty)
                            Dim firstcomma As Integer = tmpStr.IndexOf(vbTab) + 1
                            Dim secondcomma As Integer = strL.IndexOf(",", firstcomma) - 1
                            tmpPos.PositionY = Convert.ToDouble(tmpStr.Substring(firstcomma, secondcomma - firstcomma).Trim.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                        End If
                        If strL.Contains("Delta Z") Then
                            Dim tmpStr As String = strL.Replace(",", String.Empty)
                            Dim firstcomma As Integer = tmpStr.IndexOf(vbTab) + 1
                            Dim secondcomma As Integer = strL.IndexOf(",", firstcomma) - 1
                            tmpPos.PositionZ = Convert.ToDouble(tmpStr.Substring(firstcomma, secondcomma - firstcomma).Trim.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                        End If
                        ' The angle labels map as Az Error to AngleZ, El Error to AngleY and Roll
                        ' Error to AngleX.
                        If strL.Contains("Az Error") Then
                            Dim tmpStr As String = strL.Replace(",", String.Empty)
                            Dim firstcomma As Integer = tmpStr.IndexOf(vbTab) + 1
                            Dim secondcomma As Integer = strL.IndexOf(",", firstcomma) - 1
                            tmpPos.AngleZ = Convert.ToDouble(tmpStr.Substring(firstcomma, secondcomma - firstcomma).Trim.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                        End If
                        If strL.Contains("El Error") Then
                            Dim tmpStr As String = strL.Replace(",", String.Empty)
                            Dim firstcomma As Integer = tmpStr.IndexOf(vbTab) + 1
                            Dim secondcomma As Integer = strL.IndexOf(",", firstcomma) - 1
                            tmpPos.AngleY = Convert.ToDouble(tmpStr.Substring(firstcomma, secondcomma - firstcomma).Trim.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                        End If
                        ' Roll Error is treated as the last line of a block: a block without it
                        ' adds no row, and fields read after it are not in that row.
                        If strL.Contains("Roll Error") Then
                            Dim tmpStr As String = strL.Replace(",", String.Empty)
                            Dim firstcomma As Integer = tmpStr.IndexOf(vbTab) + 1
                            Dim secondcomma As Integer = strL.IndexOf(",", firstcomma) - 1
                            tmpPos.AngleX = Convert.ToDouble(tmpStr.Substring(firstcomma, secondcomma - firstcomma).Trim.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))

                            ' The row is labelled "*OBS" plus the block number plus "|", which
                            ' rebuilds the block's own prefix.
                            AddMeasurementRow("*OBS" & tmpLineNo.ToString & "|", tmpPos.PositionX, tmpPos.PositionY, tmpPos.PositionZ, tmpPos.AngleX, tmpPos.AngleY, tmpPos.AngleZ)

                        End If
                    End If


                End If
            Next   'End Lines cycling

        Catch ex As Exception
            ' Any malformed number ends the whole import at that line; rows already added stay.
            MessageBox.Show(Localizer.FormatTranslated("Error during file open", Nothing), Localizer.FormatTranslated("ERROR", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'To add a new entry to the Run Results List
    Private Sub AddMeasurementRow(ByVal Ln As String, ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double)
        'Adds a new Run Results List Line
        Dim item As New ListViewItem(Ln)
        ' Column order is name, three positions in _valueFormat, three angles in AngleFormat, then
        ' the same six values again with the default ToString.
        item.SubItems.Add(X.ToString(_valueFormat))
        item.SubItems.Add(Y.ToString(_valueFormat))
        item.SubItems.Add(Z.ToString(_valueFormat))
        item.SubItems.Add(dX.ToString(AngleFormat))
        item.SubItems.Add(dY.ToString(AngleFormat))
        item.SubItems.Add(dZ.ToString(AngleFormat))
        ' The unformatted copies keep full precision next to the rounded display columns.
        item.SubItems.Add(X.ToString)
        item.SubItems.Add(Y.ToString)
        item.SubItems.Add(Z.ToString)
        item.SubItems.Add(dX.ToString)
        item.SubItems.Add(dY.ToString)
        item.SubItems.Add(dZ.ToString)
        GetHistoryList().Items.Add(item)
    End Sub
    ''' <summary>
    ''' Has the same layout as AddMeasurementRow with only three values, and it fills the result
    ''' list instead of the history list.
    ''' </summary>
    Private Sub AddSummaryRow(ByVal Ln As String, ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        'Adds a new Run Results List Line (For Residuals display only)
        Dim item As New ListViewItem(Ln)
        item.SubItems.Add(X.ToString(_valueFormat))
        item.SubItems.Add(Y.ToString(_valueFormat))
        item.SubItems.Add(Z.ToString(_valueFormat))
        item.SubItems.Add(X.ToString)
        item.SubItems.Add(Y.ToString)
        item.SubItems.Add(Z.ToString)
        GetResultList().Items.Add(item)
    End Sub
    Private Sub DrawChartOnPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Width and Height are read late-bound from sender, so the sender must be a control that
        ' has them.
        DrawChart(e.Graphics, sender.Width, sender.Height)
    End Sub
    ''' <summary>
    ''' Draws either one distance series (Option1 checked) with its zero line near the bottom, or
    ''' three series around a centre line with a negative axis below.
    ''' </summary>
    Private Sub DrawChart(ByRef e As Graphics, ByVal w As Integer, ByVal h As Integer)
        'Paint the Convergence Pic
        If Kinematics.LinkCount = 0 Then Exit Sub
        ' Plotted values come from RobotSamples for indices 1 to LinkCount, and tags come from
        ' LabelNames.
        Dim LargeT As Boolean = Option1.Checked
        ' Each link gets an equal slot and its point sits at the slot centre: w=600 with 4 links
        ' gives stepx 150, hstepx 75, and points at x = 75, 225, 375, 525.
        Dim stepx As Integer = CInt(w / Kinematics.LinkCount)   'step between bar1
        Dim hstepx As Integer = CInt(stepx / 2)
        Dim lw As Single = 0 'Line width for bar2
        Dim posy0ProjDist As Integer = 0 'pos(2) horizontal line
        ' The axis range is 110% of the largest position error, but 2.5 whenever that error is
        ' below 2; an error of 4 gives 4.4.
        Dim ProjDist As Single = CSng(Kinematics.MaxPositionError * 1.1)
        If Kinematics.MaxPositionError < 2 Then ProjDist = 2.5
        If LargeT = True Then
            ' lw*100 is the pixel height of one unit: h=410 with range 4.4 gives about 0.93, so 1
            ' unit is about 93 px and zero sits at y=400.
            lw = CSng(h / (ProjDist * 100))
            posy0ProjDist = h - 10
        Else
            ' In three-series mode half the height serves each sign, and zero sits at mid-height.
            lw = CSng((h / 2) / (ProjDist * 100))
            posy0ProjDist = CInt(h / 2)
        End If
        ' Grid step selection keeps the smallest step whose spacing lw*100*step exceeds 25 px,
        ' because later, smaller steps overwrite earlier ones; with lw*100 = 20 the result is 2.
        ' If none passes, the step stays 1000.
        Dim lstep As Single = 1000
        Dim spcmin As Integer = 25
        If lw * 100 * 1000 > spcmin Then lstep = 1000
        If lw * 100 * 500 > spcmin Then lstep = 500
        If lw * 100 * 100 > spcmin Then lstep = 100
        If lw * 100 * 50 > spcmin Then lstep = 50
        If lw * 100 * 10 > spcmin Then lstep = 10
        If lw * 100 * 5 > spcmin Then lstep = 5
        If lw * 100 * 2 > spcmin Then lstep = 2
        If lw * 100 * 1 > spcmin Then lstep = 1
        If lw * 100 * 0.5 > spcmin Then lstep = 0.5

        'formatting
        e.Clear(Color.White)
        e.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        'Graph Drawing
        '-> Vertical positive Axis
        e.DrawLine(Pens.LightGray, 0, posy0ProjDist, w, posy0ProjDist)
        Dim gridValue As Single = lstep
        Dim sz As SizeF = e.MeasureString("0", Me.Font)
        Dim txtheight As Integer = CInt(sz.Height)
        ' Grid lines go up from one step until they reach the axis range, each labelled in metres
        ' just above its line.
        Do While gridValue < ProjDist    'Draw if displayed value is below Actual Prj distance
            e.DrawLine(Pens.LightGray, 0, CInt(posy0ProjDist - lw * 100 * gridValue), w, CInt(posy0ProjDist - lw * 100 * gridValue))
            e.DrawString(gridValue.ToString & " m", Me.Font, Brushes.LightGray, 3, CInt(posy0ProjDist - lw * 100 * gridValue) - txtheight)
            gridValue = gridValue + lstep
        Loop
        ' These draw the left and right border lines.
        e.DrawLine(Pens.LightGray, 0, 0, 0, h)
        e.DrawLine(Pens.LightGray, w - 1, 0, w - 1, h)
        '-> Horizontal, 0 line 
        e.DrawString("0 m", Me.Font, Brushes.LightGray, 3, posy0ProjDist - txtheight)
        '-> Vertical negative Axis
        If LargeT = False Then
            ' The negative side mirrors the positive grid below the zero line and is drawn only in
            ' three-series mode.
            gridValue = lstep
            Do While gridValue < ProjDist    'Draw if displayed value is below Actual Prj distance
                e.DrawLine(Pens.LightGray, 0, CInt(posy0ProjDist + lw * 100 * gridValue), w, CInt(posy0ProjDist + lw * 100 * gridValue))
                e.DrawString("-" & gridValue.ToString & " m", Me.Font, Brushes.LightGray, 3, CInt(posy0ProjDist + lw * 100 * gridValue) - txtheight)
                gridValue = gridValue + lstep
            Loop
        End If

        'Draw Points and analyze lngth
        Dim distanceBrush As SolidBrush = New SolidBrush(Color.FromArgb(255, 190, 90))
        Dim xBrush As SolidBrush = New SolidBrush(Color.FromArgb(218, 75, 75))
        Dim yBrush As SolidBrush = New SolidBrush(Color.FromArgb(102, 197, 90))
        Dim zBrush As SolidBrush = New SolidBrush(Color.FromArgb(89, 134, 201))
        Dim cp As New GraphicsPath   'For Current Pose
        Dim cpX As New GraphicsPath   'For Current Pose
        Dim cpY As New GraphicsPath   'For Current Pose
        Dim cpZ As New GraphicsPath   'For Current Pose
        ' The arrays run from 0 to Kinematics.MaxDimension and use indices 1 to LinkCount, so
        ' LinkCount must not exceed MaxDimension.
        Dim PointsCp(Kinematics.MaxDimension) As Point
        Dim PointsCX(Kinematics.MaxDimension) As Point
        Dim PointsCY(Kinematics.MaxDimension) As Point
        Dim PointsCZ(Kinematics.MaxDimension) As Point

        ' If any label is wider than its slot, every point is tagged with its index number
        ' instead, which keeps the tags consistent.
        Dim AllTagsOk As Boolean = True 'Flag to check if tags must be displayed or not
        For idx As Integer = 1 To Kinematics.LinkCount
            sz = e.MeasureString(LabelNames(idx), Me.Font)
            If (sz.Width > stepx) Then AllTagsOk = False
        Next
        For idx As Integer = 1 To Kinematics.LinkCount
            'Calculate Position
            PointsCp(idx).X = hstepx + stepx * (idx - 1)
            ' Values are subtracted from the zero line because screen y grows downward. The
            ' distance series plots Z, while the X, Y and Z series plot W, X and Y of each sample.
            PointsCp(idx).Y = posy0ProjDist + RobotSamples(idx).Z * 100 * lw * -1
            PointsCX(idx).X = hstepx + stepx * (idx - 1)
            PointsCX(idx).Y = posy0ProjDist + RobotSamples(idx).W * 100 * lw * -1
            PointsCY(idx).X = hstepx + stepx * (idx - 1)
            PointsCY(idx).Y = posy0ProjDist + RobotSamples(idx).X * 100 * lw * -1
            PointsCZ(idx).X = hstepx + stepx * (idx - 1)
            PointsCZ(idx).Y = posy0ProjDist + RobotSamples(idx).Y * 100 * lw * -1

            'Draw Point and Tags
            If LargeT Then
                e.FillEllipse(distanceBrush, PointsCp(idx).X - 3, PointsCp(idx).Y - 3, 6, 6) 'Big Tg
                If AllTagsOk Then 'Write tag
                    e.DrawString(LabelNames(idx), Me.Font, Brushes.Black, PointsCp(idx).X - 3, PointsCp(idx).Y - txtheight - 3)
                Else
                    e.DrawString(idx.ToString, Me.Font, Brushes.Black, PointsCp(idx).X - 3, PointsCp(idx).Y - txtheight - 3)
                End If
            Else
                e.FillEllipse(zBrush, PointsCZ(idx).X - 3, PointsCZ(idx).Y - 3, 6, 6)
                e.FillEllipse(yBrush, PointsCY(idx).X - 3, PointsCY(idx).Y - 3, 6, 6)
                e.FillEllipse(xBrush, PointsCX(idx).X - 3, PointsCX(idx).Y - 3, 6, 6)
                Dim tmpminval As Integer = 10000
                If PointsCX(idx).Y < tmpminval Then tmpminval = PointsCX(idx).Y
                If PointsCY(idx).Y < tmpminval Then tmpminval = PointsCY(idx).Y
                If PointsCZ(idx).Y < tmpminval Then tmpminval = PointsCZ(idx).Y
                ' In three-series mode the tag is still placed from the distance point, not from
                ' the three plotted points.
                If AllTagsOk Then
                    e.DrawString(LabelNames(idx), Me.Font, Brushes.Black, PointsCp(idx).X - 3, PointsCp(idx).Y - txtheight - 3)
                Else
                    e.DrawString(idx.ToString, Me.Font, Brushes.Black, PointsCp(idx).X - 3, PointsCp(idx).Y - txtheight - 3)
                End If
            End If
        Next

        'Lines Drawing
        PointsCp(0) = PointsCp(1)
        PointsCX(0) = PointsCX(1)
        PointsCY(0) = PointsCY(1)
        PointsCZ(0) = PointsCZ(1)
        For idx As Integer = Kinematics.LinkCount To PointsCp.Length - 1
            PointsCp(idx) = PointsCp(Kinematics.LinkCount)
            PointsCX(idx) = PointsCX(Kinematics.LinkCount)
            PointsCY(idx) = PointsCY(Kinematics.LinkCount)
            PointsCZ(idx) = PointsCZ(Kinematics.LinkCount)
        Next
        cp.AddLines(PointsCp)
        cpX.AddLines(PointsCX)
        cpY.AddLines(PointsCY)
        cpZ.AddLines(PointsCZ)
        If LargeT Then
            e.DrawPath(New Pen(distanceBrush, 1), cp)
        Else
            e.DrawPath(New Pen(xBrush, 1), cpX)
            e.DrawPath(New Pen(yBrush, 1), cpY)
            e.DrawPath(New Pen(zBrush, 1), cpZ)
        End If
        ' The brushes and paths made above are disposed once drawing is done.
        For Each chartTool As IDisposable In New IDisposable() {distanceBrush, xBrush, yBrush, zBrush, cp, cpX, cpY, cpZ}
            chartTool.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Shows the target and current poses in the format of the checked mode: default (wrapped in
    ''' prefix and suffix strings), quaternion, spherical or ZYX. If no option is checked, the texts
    ''' are left unchanged.
    ''' </summary>
    Private Sub UpdateSelectedModeLabels()
        'Refresh the Result Form 
        If GetDefaultModeOption().Checked Then
            Caption23.Text = StringTable.abr(534140963)
            Caption24.Text = StringTable.abr(534141018)
            Input14.Text = StringTable.abr(534145969) & Kinematics.PoseToString(Kinematics.TargetPose) & StringTable.abr(534145977)
            Input13.Text = StringTable.abr(534145969) & Kinematics.PoseToString(CurrentPose) & StringTable.abr(534145977)
        ElseIf Option4.Checked Then
            Caption23.Text = StringTable.abr(534145953)
            Caption24.Text = StringTable.abr(534141018)
            Input14.Text = Kinematics.QuaternionPoseToString(Kinematics.ToQuaternionPose(Kinematics.TargetPose))
            Input13.Text = Kinematics.QuaternionPoseToString(Kinematics.ToQuaternionPose(CurrentPose))
        ElseIf Option6.Checked Then
            Caption23.Text = StringTable.abr(534140963)
            Caption24.Text = StringTable.abr(534141018)
            Input14.Text = Kinematics.SphericalPoseToString(Kinematics.ToSphericalPose(Kinematics.TargetPose))
            Input13.Text = Kinematics.SphericalPoseToString(Kinematics.ToSphericalPose(CurrentPose))
        ElseIf Option5.Checked Then
            Caption23.Text = StringTable.abr(534140963)
            Caption24.Text = StringTable.abr(534141018)
            Input14.Text = Kinematics.PoseToStringZyx(Kinematics.TargetPose)
            Input13.Text = Kinematics.PoseToStringZyx(CurrentPose)
        End If

    End Sub
    Private Sub OnUnitChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Invalidating the chart image asks for a repaint, so the chart is redrawn with the new
        ' settings.
        GetChartImage().Invalidate()
    End Sub
    Private Sub OnScaleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetChartImage().Invalidate()
    End Sub

#End Region


#Region "FILE OPERATIONS"
    'File->New
    Private Sub OnConfirmLicenseUse(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing happens unless the user answers Yes; the log line and the counter change come
        ' only after that.
        If MessageBox.Show(Localizer.FormatTranslated(StringTable.abr(534145962), Nothing), Localizer.FormatTranslated(StringTable.abr(534144937), Nothing), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        LogLine("FILE->NEW")
        ' The fit layout is shown and empty input allowed only when the license counter could be
        ' decreased by one.
        If Lic.DecreaseCounter(1) Then
            GetFitLayout().BringToFront()
            GetChartPanel().AllowEmpty = True
        Else
            'License number reached-> Display Alert
            MessageBox.Show(Localizer.FormatTranslated("LICENSENUMBERERROR", Nothing), _
                            Localizer.FormatTranslated("ERROR", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Returns the user name after its first "_", so "ABC_xyz" gives "xyz"; with no "_", IndexOf
    ''' gives -1 and the whole name is returned.
    ''' </summary>
    Private Function GetNameSuffix() As String
        Dim tmpf As String = My.User.Name
        Return tmpf.Substring(tmpf.IndexOf("_") + 1)
    End Function

    'ADD ACTION
    Private Sub OnSourceChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Changes from a disabled sender are ignored; otherwise the sender's text becomes
        ' RobotModel.
        If Not sender.Enabled Then Exit Sub
        RobotModel = sender.Text
        ' Each source option fills Selector1 from its list file under actAppPath when that file
        ' exists, or from the built-in list otherwise. Entries are trimmed, and blank lines become
        ' empty items.
        If GetOptionRadioA().Checked Then
            'Load Standard Actions
            Selector1.Items.Clear()
            If File.Exists(Path.Combine(actAppPath, StringTable.abr(534145648))) Then
                Dim fContent() As String = File.ReadAllLines(Path.Combine(actAppPath, StringTable.abr(534145648)))
                For Each sr As String In fContent
                    Selector1.Items.Add(sr.Trim)
                Next
            Else
                For Each sr As String In ResourceStrings.GetRobotTypesA().Split(vbNewLine)
                    Selector1.Items.Add(sr.Trim)
                Next

            End If
            ' Each source also selects its display mode: A sets the default, B Option4, C Option5
            ' and D Option6.
            GetDefaultModeOption().Checked = True
        ElseIf GetOptionRadioB().Checked Then
            'Load Sensor Actions
            Selector1.Items.Clear()
            If File.Exists(Path.Combine(actAppPath, StringTable.abr(534145633))) Then
                Dim fContent() As String = File.ReadAllLines(Path.Combine(actAppPath, StringTable.abr(534145633)))
                For Each sr As String In fContent
                    Selector1.Items.Add(sr.Trim)
                Next
            Else
                For Each sr As String In ResourceStrings.GetRobotTypesB().Split(vbNewLine)
                    Selector1.Items.Add(sr.Trim)
                Next
            End If
            Option4.Checked = True
        ElseIf GetOptionRadioC().Checked Then
            'Load Tool Actions
            Selector1.Items.Clear()
            If File.Exists(Path.Combine(actAppPath, StringTable.abr(534145647))) Then
                Dim fContent() As String = File.ReadAllLines(Path.Combine(actAppPath, StringTable.abr(534145647)))
                For Each sr As String In fContent
                    Selector1.Items.Add(sr.Trim)
                Next
            Else
                For Each sr As String In ResourceStrings.GetRobotTypesC().Split(vbNewLine)
                    Selector1.Items.Add(sr.Trim)
                Next
            End If
            Option5.Checked = True
        ElseIf GetOptionRadioD().Checked Then
            Selector1.Items.Clear()
            If File.Exists(Path.Combine(actAppPath, StringTable.abr(534145695))) Then
                Dim fContent() As String = File.ReadAllLines(Path.Combine(actAppPath, StringTable.abr(534145695)))
                For Each sr As String In fContent
                    Selector1.Items.Add(sr.Trim)
                Next
            Else
                For Each sr As String In ResourceStrings.GetRobotTypesD().Split(vbNewLine)
                    Selector1.Items.Add(sr.Trim)
                Next
            End If
            Option6.Checked = True
        End If
    End Sub

#End Region

#Region "DEFAULT BUTTON"
    ''' <summary>
    ''' Clearing first means the stored file always holds exactly one record, named "Default".
    ''' </summary>
    Private Sub CaptureDefaults()
        'Saves current project info letfs for default new projects
        lstDefaults.Clear()
        ' The field mapping is fixed by position (Customer from the input box, Fixture from the
        ' note box and so on), and ApplyDefaults must use the same mapping.
        Dim CoInfo As ProjectInfo
        CoInfo.Customer = GetInputBox().Text
        CoInfo.Fixture = GetNoteBox().Text
        CoInfo.Line = GetOutputBox().Text
        CoInfo.MeasureSystem = GetMeasureSystemBox().Text
        CoInfo.Name = "Default"
        CoInfo.Operators = GetThresholdBox().Text
        CoInfo.RobName = GetScaleBox().Text
        CoInfo.Robot = RobotModel
        CoInfo.RobSerial = GetOffsetBox().Text
        CoInfo.RobType = Selector1.Text
        CoInfo.Station = GetParameterBox().Text
        CoInfo.ToolUsed = GetLimitBox().Text
        lstDefaults.Add(CoInfo)

        ' The Boolean result is not checked, so a failed save goes unnoticed here.
        StoreDefaultsList(lstDefaults, DefaultsFilePath)
    End Sub

    ''' <summary>
    ''' If the restore fails, lstDefaults keeps whatever it held before and those records are
    ''' applied.
    ''' </summary>
    Private Sub ApplyDefaults()
        'Restore Defaults if exists
        RestoreDefaultsList(lstDefaults, DefaultsFilePath)

        'Sets Current Project info toDefaults
        RobotModel = String.Empty
        ' Every record named "Default" is applied in turn, so with several the last one wins; the
        ' robot goes through SelectRobot instead of a text box.
        For Each CurP As ProjectInfo In lstDefaults
            If CurP.Name = "Default" Then
                GetInputBox().Text = CurP.Customer
                GetNoteBox().Text = CurP.Fixture
                GetOutputBox().Text = CurP.Line
                GetMeasureSystemBox().Text = CurP.MeasureSystem
                GetThresholdBox().Text = CurP.Operators
                GetScaleBox().Text = CurP.RobName
                SelectRobot(CurP.Robot)
                GetOffsetBox().Text = CurP.RobSerial
                Selector1.Text = CurP.RobType
                GetParameterBox().Text = CurP.Station
                GetLimitBox().Text = CurP.ToolUsed
            End If
        Next
    End Sub

    ''' <summary>
    ''' ByRef lets the caller's list be replaced. Any failure, such as a missing file or content
    ''' that cannot be deserialized, returns False and leaves the list untouched.
    ''' </summary>
    Public Function RestoreDefaultsList(ByRef List As List(Of Form1.ProjectInfo), ByVal sFile As String) As Boolean
        Try
            List = DeserializeProjectInfo(File.ReadAllText(sFile))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the target folder when it is missing and then overwrites the file. The result is a
    ''' Boolean returned as Object, and the list itself is never reassigned.
    ''' </summary>
    Public Function StoreDefaultsList(ByRef List As List(Of Form1.ProjectInfo), ByVal sFile As String) As Object
        Try
            If Not Directory.Exists(Path.GetDirectoryName(sFile)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(sFile))
            End If
            File.WriteAllText(sFile, SerializeProjectInfo(List))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
End Class
