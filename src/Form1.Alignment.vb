' Loads measured points from several text layouts into the form's tables, fits them against the
' values held in Kinematics, and shows the results. RunAlignment puts the points in a
' farthest-next order and copies them into _coordinateSlots. It then runs a shrinking grid search
' through SearchCoarse to find the translation offset with the lowest Kinematics.MaxPositionError,
' solves for a pose, and writes per-point deviations and statistics into RobotSamples and the
' deviation fields. UpdateDisplay copies those fields into controls and must run on the UI thread,
' which UpdateDisplayOnUiThread arranges. The search routines share state through
' Kinematics.JointPoses and _coordinateSlots, so _coordinateSlots must be filled before any search
' runs.
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Windows API import. Description receives flags by reference, and the Boolean result reports
    ''' the connection state.
    ''' </summary>
    <DllImport("wininet.dll", EntryPoint:="InternetGetConnectedState", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function InternetGetConnectedState(ByRef Description As Integer, ByVal ReservedValue As Integer) As Boolean
    End Function

    ''' <summary>
    ''' _isFitting stays True for the whole run. It is cleared on success and in the catch, so a
    ''' cancel exception from SearchCoarse or any other failure ends the run quietly, with only the
    ''' flag showing that it stopped.
    ''' </summary>
    Private Sub RunAlignment()
        Try
            _isFitting = True
            Dim farthestDistance As Double
            Dim farthestIndex As Integer
            Dim distance As Double
            ' reference starts at its default value, so the first round picks the point farthest
            ' from that default. Each later round measures from the point picked just before it.
            Dim reference As Kinematics.Pose
            Dim stepSize As Double
            Dim offset As Kinematics.Pose
            ' Greedy chain: round i picks the not-yet-taken point farthest from the previous pick.
            ' For example, if round 1 picks point 3, round 2 measures every remaining point
            ' against point 3.
            For i = 1 To Kinematics.LinkCount
                farthestDistance = 0
                For j = 1 To Kinematics.LinkCount
                    ' A point is skipped only if its X, Y and Z all equal StartPose's.
                    ' Points already taken are overwritten with StartPose below, and this check
                    ' keeps them out.
                    If Not Kinematics.JointPoses(j).PositionX = Kinematics.StartPose.PositionX Or Not Kinematics.JointPoses(j).PositionY = Kinematics.StartPose.PositionY Or Not Kinematics.JointPoses(j).PositionZ = Kinematics.StartPose.PositionZ Then
                        distance = Kinematics.PositionDistance(Kinematics.JointPoses(j), reference)
                        ' The test is strictly greater, so the farthest point wins and ties keep
                        ' the lower index. If no point qualifies, farthestIndex keeps its value
                        ' from the previous round.
                        If distance > farthestDistance Then
                            farthestDistance = distance
                            farthestIndex = j
                        End If
                    End If
                Next j
                ' The chosen point becomes the reference for the next round, before it is marked
                ' as taken.
                reference = Kinematics.JointPoses(farthestIndex)
                ' The original index is kept as a string. Later code turns it back with CInt, so
                ' RobotSamples is filled in the original point order while the loops run in chain
                ' order.
                _slotUnits(i) = CStr(farthestIndex)
                _labels(i) = LabelNames(farthestIndex)
                ' The pose must be saved here before the next line overwrites JointPoses with
                ' StartPose. Otherwise the chained order would lose the point's coordinates.
                _coordinateSlots(i) = Kinematics.JointPoses(farthestIndex)
                Kinematics.JointPoses(farthestIndex) = Kinematics.StartPose
                _referencePoses(i) = Kinematics.DhParams(farthestIndex)
            Next i
            '--------------------------------------------------------
            For i = 1 To Kinematics.LinkCount
                ' Writes both arrays back in chain order, so index i means the same point in
                ' JointPoses, DhParams, _coordinateSlots, _slotUnits and _labels.
                Kinematics.JointPoses(i) = _coordinateSlots(i)
                Kinematics.DhParams(i) = _referencePoses(i)
            Next i
            '--------------------------------------------------------
            stepSize = 10000
            ' Each pass shrinks the step to 0.8 of itself (10000, 8000, 6400, ...). The loop stops
            ' once the step is at or below 0.005, which takes 66 passes.
            Do While stepSize > 0.005
                ' SearchCoarse samples from origin to origin+step, in halves of the step. Shifting
                ' back by half a step first centres that 3x3x3 grid on the current offset. With
                ' step 10000, each axis tries -5000, 0 and +5000 around it.
                offset.PositionX = offset.PositionX + stepSize / 2 * -1
                offset.PositionY = offset.PositionY + stepSize / 2 * -1
                offset.PositionZ = offset.PositionZ + stepSize / 2 * -1
                ' offset is passed ByRef, so the best grid point becomes the centre for the next,
                ' smaller pass.
                SearchCoarse(offset, stepSize)
                stepSize = stepSize / 2 + stepSize * 0.3
            Loop
            ' Applies the final offset for good, so every later step works on the shifted
            ' coordinates rather than the raw ones.
            For i = 1 To Kinematics.LinkCount
                Kinematics.JointPoses(i) = Kinematics.ComposePoses(_coordinateSlots(i), offset)
                _coordinateSlots(i) = Kinematics.JointPoses(i)
            Next i
            '-------------------------------------------------------------
            CurrentPose = offset
            Dim solution As Kinematics.Pose = Kinematics.SolveInverseKinematics()
            Kinematics.TargetPose = solution
            ' _measurementRecord feeds the Input6 to Input10 boxes.
            _measurementRecord = Kinematics.InverseMatrixPose(solution)
            _meanDeviation.Z = 0
            _meanDeviation.W = 0
            _meanDeviation.X = 0
            _meanDeviation.Y = 0
            _firstErrorRecord.Z = 0
            _firstErrorRecord.W = 0
            _firstErrorRecord.X = 0
            _firstErrorRecord.Y = 0
            ' _firstErrorRecord starts at 0 and tracks maxima, and _minDeviation starts at 100000
            ' so the first smaller value replaces it. A component whose values are all negative
            ' therefore reports 0 as its maximum.
            _minDeviation.Z = 100000
            _minDeviation.W = 100000
            _minDeviation.X = 100000
            _minDeviation.Y = 100000
            ' Maps each shifted point through the inverse of the solution and compares it with its
            ' DhParams entry. W, X and Y hold signed per-axis differences and Z the
            ' PositionDistance. For example, DhParams X 10 against mapped X 9.5 gives W = 0.5.
            For i = 1 To Kinematics.LinkCount
                Kinematics.JointPoses(i) = Kinematics.ComposePoses(Kinematics.InvertPose(solution), _coordinateSlots(i))
                RobotSamples(CInt(_slotUnits(i))).W = Kinematics.DhParams(i).PositionX - Kinematics.JointPoses(i).PositionX
                RobotSamples(CInt(_slotUnits(i))).X = Kinematics.DhParams(i).PositionY - Kinematics.JointPoses(i).PositionY
                RobotSamples(CInt(_slotUnits(i))).Y = Kinematics.DhParams(i).PositionZ - Kinematics.JointPoses(i).PositionZ
                RobotSamples(CInt(_slotUnits(i))).Z = Kinematics.PositionDistance(Kinematics.DhParams(i), Kinematics.JointPoses(i))
                _meanDeviation.Z = _meanDeviation.Z + RobotSamples(CInt(_slotUnits(i))).Z
                _meanDeviation.W = _meanDeviation.W + RobotSamples(CInt(_slotUnits(i))).W
                _meanDeviation.X = _meanDeviation.X + RobotSamples(CInt(_slotUnits(i))).X
                _meanDeviation.Y = _meanDeviation.Y + RobotSamples(CInt(_slotUnits(i))).Y
            Next i
            ' With LinkCount 0 the loops do nothing and this Double division gives NaN rather than
            ' raising an error.
            _meanDeviation.Z = _meanDeviation.Z / Kinematics.LinkCount
            _meanDeviation.W = _meanDeviation.W / Kinematics.LinkCount
            _meanDeviation.X = _meanDeviation.X / Kinematics.LinkCount
            _meanDeviation.Y = _meanDeviation.Y / Kinematics.LinkCount
            ' Slot 0 holds the mean, because point indices in RobotSamples start at 1.
            RobotSamples(0) = _meanDeviation
            ' The second pass computes mean, maximum and minimum over the points' own deviations.
            _meanDeviation.Z = 0
            _meanDeviation.W = 0
            _meanDeviation.X = 0
            _meanDeviation.Y = 0
            For i = 1 To Kinematics.LinkCount
                _meanDeviation.Z = _meanDeviation.Z + RobotSamples(CInt(_slotUnits(i))).Z
                _meanDeviation.W = _meanDeviation.W + RobotSamples(CInt(_slotUnits(i))).W
                _meanDeviation.X = _meanDeviation.X + RobotSamples(CInt(_slotUnits(i))).X
                _meanDeviation.Y = _meanDeviation.Y + RobotSamples(CInt(_slotUnits(i))).Y
                ' Uses strictly greater, so equal values leave the earlier maximum in place. The
                ' same holds for the minimum checks below, with strictly less.
                If RobotSamples(CInt(_slotUnits(i))).Z > _firstErrorRecord.Z Then
                    _firstErrorRecord.Z = RobotSamples(CInt(_slotUnits(i))).Z
                End If
                If RobotSamples(CInt(_slotUnits(i))).W > _firstErrorRecord.W Then
                    _firstErrorRecord.W = RobotSamples(CInt(_slotUnits(i))).W
                End If
                If RobotSamples(CInt(_slotUnits(i))).X > _firstErrorRecord.X Then
                    _firstErrorRecord.X = RobotSamples(CInt(_slotUnits(i))).X
                End If
                If RobotSamples(CInt(_slotUnits(i))).Y > _firstErrorRecord.Y Then
                    _firstErrorRecord.Y = RobotSamples(CInt(_slotUnits(i))).Y
                End If
                If RobotSamples(CInt(_slotUnits(i))).Z < _minDeviation.Z Then
                    _minDeviation.Z = RobotSamples(CInt(_slotUnits(i))).Z
                End If
                If RobotSamples(CInt(_slotUnits(i))).W < _minDeviation.W Then
                    _minDeviation.W = RobotSamples(CInt(_slotUnits(i))).W
                End If
                If RobotSamples(CInt(_slotUnits(i))).X < _minDeviation.X Then
                    _minDeviation.X = RobotSamples(CInt(_slotUnits(i))).X
                End If
                If RobotSamples(CInt(_slotUnits(i))).Y < _minDeviation.Y Then
                    _minDeviation.Y = RobotSamples(CInt(_slotUnits(i))).Y
                End If
            Next i
            _meanDeviation.Z = _meanDeviation.Z / Kinematics.LinkCount
            _meanDeviation.W = _meanDeviation.W / Kinematics.LinkCount
            _meanDeviation.X = _meanDeviation.X / Kinematics.LinkCount
            _meanDeviation.Y = _meanDeviation.Y / Kinematics.LinkCount
            _isFitting = False
        Catch ex As Exception
            _isFitting = False
        End Try
    End Sub
    ''' <summary>
    ''' Builds a 3x3 rotation from angles A, B and C in radians, using only indices 1 to 3, so row 0
    ''' and column 0 of the 4x4 array stay 0. B and C are passed ByRef but never changed. For
    ''' example, A = π/2 with B = C = 0 gives Qra(1,1)=0, Qra(2,1)=1, Qra(1,2)=-1 and Qra(2,2)=0,
    ''' while Qra(3,3)=1.
    ''' </summary>
    Public Function BuildRotationMatrix(ByVal A As Double, ByRef B As Double, ByRef C As Double) As Double(,)
        Dim Qra(3, 3) As Double

        Dim ca As Double = System.Math.Cos(A)
        Dim sa As Double = System.Math.Sin(A)
        Dim cb As Double = System.Math.Cos(B)
        Dim sb As Double = System.Math.Sin(B)
        Dim cc As Double = System.Math.Cos(C)
        Dim sc As Double = System.Math.Sin(C)

        ' First row of Euler matrix
        ' ------------------------------------------------------------------------
        Qra(1, 1) = ca * cb
        Qra(2, 1) = sa * cb
        Qra(3, 1) = -sb

        ' Second row of Euler matrix
        ' ------------------------------------------------------------------------
        Qra(1, 2) = (ca * sb * sc) - (sa * cc)
        Qra(2, 2) = (sa * sb * sc) + (ca * cc)
        Qra(3, 2) = cb * sc

        ' Third row of Euler matrix
        ' ------------------------------------------------------------------------
        Qra(1, 3) = (ca * sb * cc) + (sa * sc)
        Qra(2, 3) = (sa * sb * cc) - (ca * sc)
        Qra(3, 3) = cb * cc
        Return Qra
    End Function
    'Grafische und numerische Tabellen Ausgabe
    'Graphische und Numerische Werte Auswertung
    Private Sub UpdateDisplay()
        ' Touches form controls, so it must run on the UI thread. Input5, Input11 and Input12 show
        ' the maximum, minimum and mean of the Z value, the per-point distance, from RunAlignment.
        GetChartImage().Invalidate()
        Input5().Text = _firstErrorRecord.Z.ToString(_valueFormat)
        Input11().Text = _minDeviation.Z.ToString(_valueFormat)
        Input12().Text = _meanDeviation.Z.ToString(_valueFormat)
        Input6().Text = _measurementRecord.PositionX.ToString(_valueFormat)
        Input7().Text = _measurementRecord.PositionY.ToString(_valueFormat)
        Input8().Text = _measurementRecord.PositionZ.ToString(_valueFormat)
        Input9().Text = _measurementRecord.AngleZ.ToString(AngleFormat)
        Input15().Text = _measurementRecord.AngleY.ToString(AngleFormat)
        Input10().Text = _measurementRecord.AngleX.ToString(AngleFormat)

        ' These boxes show Kinematics.TargetPose, which RunAlignment set to the solved pose.
        GetSlopeBox().Text = Kinematics.TargetPose.PositionX.ToString(_valueFormat)
        GetInterceptBox().Text = Kinematics.TargetPose.PositionY.ToString(_valueFormat)
        GetTargetZBox().Text = Kinematics.TargetPose.PositionZ.ToString(_valueFormat)
        GetTargetAngleZBox().Text = Kinematics.TargetPose.AngleZ.ToString(AngleFormat)
        Input3().Text = Kinematics.TargetPose.AngleY.ToString(AngleFormat)
        Input4().Text = Kinematics.TargetPose.AngleX.ToString(AngleFormat)

        ' CurrentPose is the fitted offset, so these three boxes show its X, Y and Z.
        GetOffsetXBox().Text = CurrentPose.PositionX.ToString(_valueFormat)
        GetOffsetYBox().Text = CurrentPose.PositionY.ToString(_valueFormat)
        GetErrorValueBox().Text = CurrentPose.PositionZ.ToString(_valueFormat)
        UpdateSelectedModeLabels()
        ' The log reuses Input5's text, so the logged maximum has exactly the displayed
        ' formatting.
        LogLine(StringTable.abr(534144498) & Input5().Text)
        ' This layout change happens only while a debugger is attached.
        If System.Diagnostics.Debugger.IsAttached Then
            GetFitLayout().BringToFront()

            GetChartPanel().AllowEmpty = True
        End If
    End Sub
    Private Sub UpdateDisplayOnUiThread()
        ' Invoke runs UpdateDisplay on the form's thread and blocks the calling worker until it
        ' finishes. CompleteCallback must therefore be a parameterless Sub delegate.
        Me.Invoke(New CompleteCallback(AddressOf UpdateDisplay))

    End Sub

    ''' <summary>
    ''' Tries 27 offsets on a 3x3x3 grid from p4 to p4+sr, in steps of sr/2 on each axis. For each
    ''' offset it shifts every point in _coordinateSlots, solves, and reads MaxPositionError, then
    ''' writes the lowest-error offset back through p4. Ties keep the first found. If no error falls
    ''' below 100000, bestPose is never set and p4 receives its default value.
    ''' </summary>
    Private Sub SearchCoarse(ByRef p4 As Kinematics.Pose, ByVal sr As Double)

        Dim RMD As Integer = 2
        Dim bestError As Double = 100000
        Dim PX As Double = sr / RMD
        Dim origin As Kinematics.Pose = p4
        Dim xR As Double
        Dim bestPose As Kinematics.Pose
        For x1 = 0 To RMD
            p4.PositionX = origin.PositionX + ((x1) * PX)
            For y1 = 0 To RMD
                p4.PositionY = origin.PositionY + ((y1) * PX)
                For z1 = 0 To RMD
                    p4.PositionZ = origin.PositionZ + ((z1) * PX)
                    For i = 1 To Kinematics.LinkCount
                        Kinematics.JointPoses(i) = Kinematics.ComposePoses(_coordinateSlots(i), p4)
                    Next i
                    ' Checked before every solve. The exception unwinds through RunAlignment's
                    ' catch, which clears _isFitting.
                    If _cancelRequested Then

                        Throw New Exception(StringTable.abr(534136296))

                    End If
                    '---------------------------------------------------------------------------------------------
                    Kinematics.SolveInverseKinematics()

                    ' The error is read from Kinematics after the solve, and the solve's return
                    ' value is not used here.
                    xR = Kinematics.MaxPositionError
                    If xR < bestError Then
                        bestPose = p4
                        bestError = xR
                    End If

                Next z1
            Next y1
        Next x1
        p4 = bestPose
    End Sub


    ''' <summary>
    ''' Same scheme as SearchCoarse but with 11 samples per axis. That gives 1331 candidates spaced
    ''' sr/10 apart, from p4 to p4+sr.
    ''' </summary>
    Private Sub SearchFine(ByRef p4 As Kinematics.Pose, ByVal sr As Double)

        Dim RMD As Integer = 10
        Dim bestError As Double = 100000
        Dim PX As Double = sr / RMD
        Dim origin As Kinematics.Pose = p4
        Dim xR As Double
        Dim bestPose As Kinematics.Pose
        For x1 = 0 To RMD
            p4.PositionX = origin.PositionX + ((x1) * PX)
            For y1 = 0 To RMD
                p4.PositionY = origin.PositionY + ((y1) * PX)
                For z1 = 0 To RMD
                    p4.PositionZ = origin.PositionZ + ((z1) * PX)
                    For i = 1 To Kinematics.LinkCount
                        Kinematics.JointPoses(i) = Kinematics.ComposePoses(_coordinateSlots(i), p4)
                    Next i
                    If _cancelRequested Then
                        Throw New Exception(StringTable.abr(534136296))
                    End If
                    '---------------------------------------------------------------------------------------------
                    Kinematics.SolveInverseKinematics()
                    xR = Kinematics.MaxPositionError
                    If xR < bestError Then
                        bestPose = p4
                        bestError = xR
                    End If

                Next z1
            Next y1
        Next x1
        p4 = bestPose
    End Sub
    ''' <summary>
    ''' p4 is passed ByVal, so the best offset is reported only through _bestPose. Only point 1 is
    ''' shifted for each candidate. The score is the sum of Kinematics.JointErrors over all links,
    ''' and _bestPose changes only when a sum falls below 100000.
    ''' </summary>
    Private Sub SearchCandidates(ByVal p4 As Kinematics.Pose, ByVal sr As Double)

        Dim RMD As Integer = 10
        Dim bestError As Double = 100000
        Dim PX As Double = sr / RMD
        Dim origin As Kinematics.Pose = p4
        For x1 = 0 To RMD
            p4.PositionX = origin.PositionX + ((x1) * PX)
            For y1 = 0 To RMD
                p4.PositionY = origin.PositionY + ((y1) * PX)
                For z1 = 0 To RMD
                    p4.PositionZ = origin.PositionZ + ((z1) * PX)

                    Kinematics.JointPoses(1) = Kinematics.ComposePoses(_coordinateSlots(1), p4)

                    '---------------------------------------------------------------------------------------------
                    Kinematics.SolveInverseKinematics()
                    Dim xR As Double = 0

                    For i = 1 To Kinematics.LinkCount

                        xR = xR + Kinematics.JointErrors(i)
                    Next i
                    If xR < bestError Then
                        _bestPose = p4
                        bestError = xR
                    End If

                Next z1
            Next y1
        Next x1
    End Sub
    ''' <summary>
    ''' Returns the smaller of the two lists' item counts. For example, 3 and 5 history and result
    ''' items give 3, and equal counts give that count.
    ''' </summary>
    Private Function GetSmallerItemCount() As Integer
        If GetHistoryList().Items.Count < GetResultList().Items.Count Then
            GetSmallerItemCount = GetHistoryList().Items.Count
            Exit Function
        End If
        GetSmallerItemCount = GetResultList().Items.Count
    End Function
    ''' <summary>
    ''' Every line must have at least ten ';' fields. A shorter line throws an index error that
    ''' reaches the outer catch, which stops reading and shows the error message, while rows already
    ''' added stay.
    ''' </summary>
    Private Sub LoadPointTable(ByVal CheckFile As String)
        Try
            If Not System.IO.File.Exists(CheckFile) Then
                Exit Sub
            End If
            '-----------------------------------------------------------------------------------------------------------
            Dim readText As String()
            Dim Readdot() As String
            readText = System.IO.File.ReadAllLines(CheckFile)

            For Each s As String In readText
                Readdot = Split(s, ";")

                Readdot(2) = Readdot(2).Trim(CType("""", Char))
                Readdot(3) = Readdot(3).Trim(CType("""", Char))
                Readdot(7) = Readdot(7).Trim(CType("""", Char))
                Readdot(8) = Readdot(8).Trim(CType("""", Char))
                Readdot(9) = Readdot(9).Trim(CType("""", Char))
                ' Only rows whose field 3 matches one of these two labels become summary rows.
                ' Field 2 is the name and fields 7 to 9 the coordinates.
                If (Readdot(3) = "Kartesich Offsets") Or (Readdot(3) = "Kartesich") Then
                    ' CDbl parses with the current culture, so '.' is first swapped for
                    ' Kinematics.DecimalSeparator. With ',' as the separator, "1.5" becomes "1,5".
                    AddSummaryRow(Readdot(2).Trim, CDbl(Readdot(7).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(8).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(9).Trim.Replace(".", Kinematics.DecimalSeparator)))
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(Localizer.FormatTranslated("Fehler in Datei Format", Nothing), Localizer.FormatTranslated("fehler", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadPointFile(ByVal CheckFile As String)


        Try
            If Not System.IO.File.Exists(CheckFile) Then
                Exit Sub
            End If
            '-----------------------------------------------------------------------------------------------------------
            Dim readText As String()
            Dim Readdot() As String
            Dim c As Integer
            readText = System.IO.File.ReadAllLines(CheckFile)
            c = 1
            For Each s As String In readText

                ' The delimiter is chosen per line by the first match in this order: ';', ',',
                ' tab, then space. A line holding both ';' and ',' is split on ';'.
                If s.Contains(";") Then
                    Readdot = Split(s, ";")
                    ' With more than four ';' fields, only rows whose first field is "G" are used,
                    ' named by field 1. With exactly four fields, field 0 is the name.
                    If Readdot.Length > 4 Then
                        If Readdot(0) = "G" Then
                            AddSummaryRow(Readdot(1).Trim, CDbl(Readdot(2).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(3).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(4).Trim.Replace(".", Kinematics.DecimalSeparator)))
                        End If
                    Else
                        If Readdot.Length > 3 Then
                            AddSummaryRow(Readdot(0).Trim, CDbl(Readdot(1).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(2).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(3).Trim.Replace(".", Kinematics.DecimalSeparator)))
                        End If
                    End If
                ElseIf s.Contains(",") Then
                    Readdot = Split(s, ",")
                    If Readdot.Length > 3 Then
                        AddSummaryRow(Readdot(0).Trim, CDbl(Readdot(1).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(2).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(3).Trim.Replace(".", Kinematics.DecimalSeparator)))
                    End If
                ElseIf s.Contains(vbTab) Then
                    Readdot = Split(s, vbTab)
                    If Readdot.Length > 3 Then
                        AddSummaryRow(Readdot(0).Trim, CDbl(Readdot(1).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(2).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(3).Trim.Replace(".", Kinematics.DecimalSeparator)))
                    ElseIf Readdot.Length = 3 Then
                        ' Three tab-separated numbers with no name get generated names G1, G2 and
                        ' so on. c counts only these rows.
                        AddSummaryRow("G" & CStr(c), CDbl(Readdot(0).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(1).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(2).Trim.Replace(".", Kinematics.DecimalSeparator)))
                        c += 1
                    End If
                Else
                    ' Consecutive spaces yield empty fields, which shift the columns. CDbl on an
                    ' empty field throws and ends the load in the outer catch.
                    Readdot = Split(s, " ")
                    If Readdot.Length > 3 Then
                        AddSummaryRow(Readdot(0).Trim, CDbl(Readdot(1).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(2).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(3).Trim.Replace(".", Kinematics.DecimalSeparator)))
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Localizer.FormatTranslated("Fehler in Datei Format", Nothing), Localizer.FormatTranslated("fehler", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadTabDelimitedPoints(ByVal CheckFile As String)
        Try
            If Not System.IO.File.Exists(CheckFile) Then
                Exit Sub
            End If
            '-----------------------------------------------------------------------------------------------------------
            Dim readText As String()
            Dim Readdot() As String
            readText = System.IO.File.ReadAllLines(CheckFile)

            For Each s As String In readText
                ' All spaces are removed before mapping, so only tabs, ';' and the table separator
                ' divide columns, and space-separated values merge into one field.
                s = s.Replace(" ", String.Empty)
                s = s.Replace(vbTab, ";")
                s = s.Replace(StringTable.abr(534144152), ";")
                If s.Contains(";") Then
                    Readdot = Split(s, ";")
                    ' Fields after the fourth are ignored. Field 0 is the name and fields 1 to 3
                    ' the coordinates.
                    If Readdot.Length >= 4 Then
                        AddSummaryRow(Readdot(0).Trim, CDbl(Readdot(1).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(2).Trim.Replace(".", Kinematics.DecimalSeparator)), CDbl(Readdot(3).Trim.Replace(".", Kinematics.DecimalSeparator)))
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Localizer.FormatTranslated("Fehler in Datei Format", Nothing), Localizer.FormatTranslated("fehler", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadLabeledPoints(ByVal CheckFile As String)
        Try
            If Not System.IO.File.Exists(CheckFile) Then
                Exit Sub
            End If
            '-----------------------------------------------------------------------------------------------------------
            Dim readText As String()
            Dim Readdot() As String

            readText = System.IO.File.ReadAllLines(CheckFile)
            Dim pointName As String = String.Empty
            For Each s As String In readText
                s = s.Trim
                ' Lines starting with "//" are skipped.
                If s.StartsWith("//") Then

                Else
                    Readdot = Split(s, " ")
                    ' This inner catch drops any line that fails, such as one too short for the
                    ' index checks below, and goes on with the next line, so bad lines vanish
                    ' without a message.
                    Try
                        If Readdot(0).ToLower = "on" Or Readdot(1).ToLower = "on" OrElse Readdot(2).ToLower = "on" Then
                            If Readdot(0).ToLower = "on" Then
                                ' The name is the text before '=' in the token after "on", so
                                ' "P1=..." gives "P1". Without '=', InStr returns 0 and Mid gets
                                ' length -1, which throws, so the line is skipped.
                                pointName = Mid(Readdot(1), 1, InStr(Readdot(1), "=") - 1).Trim

                            ElseIf Readdot(1).ToLower = "on" Then
                                pointName = Mid(Readdot(2), 1, InStr(Readdot(2), "=") - 1).Trim

                            ElseIf Readdot(2).ToLower = "on" Then
                                pointName = Mid(Readdot(3), 1, InStr(Readdot(3), "=") - 1).Trim

                            End If
                            ' Parses the text after the first '{'. If there is no '{', InStr
                            ' returns 0 and the whole line is parsed. The quaternion pose is then
                            ' turned into position and angles for the row.
                            Dim parsedQuaternion As Kinematics.QuaternionPose = Kinematics.ParseQuaternionPose(Mid(s, InStr(s, "{") + 1))
                            Dim parsedPose As Kinematics.Pose = Kinematics.FromQuaternionPose(parsedQuaternion)
                            AddMeasurementRow(pointName, parsedPose.PositionX, parsedPose.PositionY, parsedPose.PositionZ, parsedPose.AngleX, parsedPose.AngleY, parsedPose.AngleZ)
                        End If
                    Catch e As Exception

                    End Try
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Localizer.FormatTranslated("Fehler in Datei Format", Nothing), Localizer.FormatTranslated("fehler", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadKeyValuePoints(ByVal CheckFile As String)
        Dim readText As String()
        Dim Readdot() As String
        Dim pointName As String
        Try
            If Not System.IO.File.Exists(CheckFile) Then
                Exit Sub
            End If
            '-----------------------------------------------------------------------------------------------------------
            readText = System.IO.File.ReadAllLines(CheckFile)
            For Each s As String In readText
                ' '=' and the table string both become spaces, so the keyword, the name and the
                ' pose text fall into separate space-split tokens.
                Readdot = Split(s.Replace("="c, " "c).Replace(StringTable.abr(534144170), " "), " ")
                ' The keyword is matched case-insensitively through ToUpper in any of the first
                ' three tokens. Length > 2 only guards those three checks.
                If Readdot.Length > 2 AndAlso (Readdot(0).ToUpper = StringTable.abr(534144213) Or Readdot(1).ToUpper = StringTable.abr(534144213) Or Readdot(2).ToUpper = StringTable.abr(534144213)) Then
                    If Readdot(0).ToUpper = StringTable.abr(534144213) Then
                        pointName = Readdot(1).Trim
                    ElseIf Readdot(1).ToUpper = StringTable.abr(534144213) Then
                        pointName = Readdot(2).Trim
                    ElseIf Readdot(2).ToUpper = StringTable.abr(534144213) Then
                        ' There is no per-line catch here. A line whose keyword is the third of
                        ' exactly three tokens throws on Readdot(3), and that stops the whole load
                        ' in the outer catch.
                        pointName = Readdot(3).Trim
                    End If
                    ' Takes the text after the first '{', turns any further '{' into spaces and
                    ' trims it before parsing. Without '{', the whole line is parsed.
                    Dim parsedPose As Kinematics.Pose = Kinematics.ParsePose(Mid(s, InStr(s, "{") + 1).Replace("{"c, " "c).Trim)
                    AddMeasurementRow(pointName, parsedPose.PositionX, parsedPose.PositionY, parsedPose.PositionZ, parsedPose.AngleX, parsedPose.AngleY, parsedPose.AngleZ)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Localizer.FormatTranslated("Fehler in Datei Format", Nothing), Localizer.FormatTranslated("fehler", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
