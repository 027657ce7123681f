''' <summary>
''' Converts six-value poses (position plus three angles in degrees) between rotation matrices,
''' quaternion, ZYZ Euler and spherical forms, formats and parses them as text, composes and inverts
''' them, and fits a rigid transform that maps nominal points onto measured ones. Two index
''' conventions coexist: 0-based matrices from YawRotation, PitchRotation, RollRotation and
''' MatrixMath, and 1-based arrays with index 0 unused in the fitting and solver code.
''' SolveInverseKinematics reads DhParams and JointPoses, seeds a guess with FitFrames, refines it
''' by GaussNewton, then fills JointErrors and MaxPositionError. The shared flag pointsCollinear,
''' set during fitting, later picks the least-squares solver.
''' </summary>
Module Kinematics

    ''' <summary>
    ''' AngleX is the rotation about Z, AngleY about Y and AngleZ about X, all in degrees; each
    ''' matrix builder here composes them as Rz(AngleX)·Ry(AngleY)·Rx(AngleZ), so a Pose with only
    ''' AngleX = 90 maps the X axis onto Y.
    ''' </summary>
    Public Structure Pose
        Public PositionX As Double
        Public PositionY As Double
        Public PositionZ As Double
        Public AngleX As Double
        Public AngleY As Double
        Public AngleZ As Double
    End Structure
    ''' <summary>
    ''' PosePairsEqual compares only Start and End; Name plays no part in equality.
    ''' </summary>
    Public Structure NamedPosePair
        Public Name As String
        Public Start As Pose
        Public [End] As Pose
    End Structure
    ''' <summary>
    ''' Alpha, Beta and Gamma are degrees for R = Rz(Alpha)·Ry(Beta)·Rz(Gamma), the matrix written
    ''' out in EulerToRotation; RotationToEuler returns Beta in [0, 180].
    ''' </summary>
    Public Structure EulerPose
        Public PositionX As Double
        Public PositionY As Double
        Public PositionZ As Double
        Public Alpha As Double
        Public Beta As Double
        Public Gamma As Double
    End Structure
    ''' <summary>
    ''' Azimuth, Polar and Twist are degrees filled by RotationToSpherical; Polar is the arccosine
    ''' of the bottom-right matrix entry, so it lies in [0, 180].
    ''' </summary>
    Public Structure SphericalPose
        Public PositionX As Double
        Public PositionY As Double
        Public PositionZ As Double
        Public Azimuth As Double
        Public Polar As Double
        Public Twist As Double
    End Structure
    ''' <summary>
    ''' QuatW is the real part; QuaternionToRotation divides by the squared norm, so a quaternion
    ''' need not be unit length to give a proper rotation.
    ''' </summary>
    Public Structure QuaternionPose
        Public PositionX As Double
        Public PositionY As Double
        Public PositionZ As Double
        Public QuatW As Double
        Public QuatX As Double
        Public QuatY As Double
        Public QuatZ As Double
    End Structure
    Public Structure Quaternion
        Public W As Double
        Public X As Double
        Public Y As Double
        Public Z As Double
    End Structure

    ''' <summary>
    ''' Besides being the number of point correspondences, LinkCount is the length
    ''' FitFrameFromPoints gives its 3-D vectors, which relies on entries past 3 staying zero. It
    ''' must be at least 3 because the frame fit reads points 1 to 3, and at most MaxDimension - 1
    ''' so the shifted retry in FitFrames stays inside the shared arrays.
    ''' </summary>
    Public LinkCount As Integer = 4 'counter of reference systems
    ''' <summary>
    ''' Upper index of the shared 1-based arrays and the size unit for the solver work arrays, which
    ''' hold up to MaxDimension*3 measurements by MaxDimension columns.
    ''' </summary>
    Public MaxDimension As Integer = 48 'counter of measured points
    Private maxErrorThreshold As Double = 5
    Private errorLimit As Double = 50
    ''' <summary>
    ''' Degrees: FitFrameFromPoints treats the first three points as collinear when the angle
    ''' between p2 - p1 and p3 - p1, or its supplement, is below this value.
    ''' </summary>
    Private angleTolerance As Double = 0.001
    Private residuals(MaxDimension) As Double
    ''' <summary>
    ''' Filled by SolveInverseKinematics at indices 1..LinkCount with the distance between each
    ''' transformed nominal point and its measured point.
    ''' </summary>
    Public JointErrors(MaxDimension) As Double
    ''' <summary>
    ''' DhParams holds nominal point positions and JointPoses the measured ones, both 1-based and
    ''' paired by index; SolveInverseKinematics clears the DhParams angles before fitting.
    ''' </summary>
    Public DhParams(MaxDimension) As Pose, JointPoses(MaxDimension) As Pose, SpareFrames(MaxDimension) As Pose
    ''' <summary>
    ''' Declared as Object holding a Boolean, so the If tests on it are late-bound;
    ''' FitFrameFromPoints sets it, SolveInverseKinematics and FitFrames reset it, and GaussNewton
    ''' reads it on every pass to choose the pivoted solver.
    ''' </summary>
    Private pointsCollinear As Object = False 'true if the reference points are nearly collinear
    Private counter1 As Integer = 0, counter2 As Integer = 0
    Private busy As Boolean = False
    ''' <summary>
    ''' Format strings for matrix entries, angles and lengths, read from StringTable once when the
    ''' module initialises and used by the Format functions and the ...ToString builders.
    ''' </summary>
    Private matrixFormat As Object = StringTable.GetString(534130023)
    Private angleFormat As Object = StringTable.GetString(534130071)
    Private lengthFormat As Object = StringTable.GetString(534130053)
    ''' <summary>
    ''' Captured once at module initialisation; the formatters replace this separator with one fixed
    ''' StringTable string, and the parsers map that string back to the separator current at parse
    ''' time, so a culture change after startup makes formatting and parsing use different cultures.
    ''' </summary>
    Public DecimalSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    ''' <summary>
    ''' MaxPositionError is the largest JointErrors entry from the last SolveInverseKinematics call.
    ''' </summary>
    Public TargetPose As Pose, MaxPositionError As Double, CurrentPose As Pose, StartPose As Pose
    ''' <summary>
    ''' GaussNewton's loop counters, kept at module level so their last values remain readable after
    ''' the solve.
    ''' </summary>
    Private outerIterations As Double, innerIterations As Double

    'distance between the positions of two poses
    Public Function PositionDistance(ByVal poseA As Pose, ByVal poseB As Pose) As Double
        ' diff is 1-based with index 0 left at zero because VectorNorm sums indices 1..count; for
        ' (0,0,0) and (3,4,0) the result is 5.
        Dim diff(3) As Double

        diff(1) = Math.Abs(poseA.PositionX - poseB.PositionX)
        diff(2) = Math.Abs(poseA.PositionY - poseB.PositionY)
        diff(3) = Math.Abs(poseA.PositionZ - poseB.PositionZ)

        Return VectorNorm(diff, 3)
    End Function
    'from Pose to QuaternionPose
    Public Function ToQuaternionPose(ByVal source As Pose) As QuaternionPose
        ' The pre-sized arrays are replaced by the ones returned below; the yaw·pitch·roll order
        ' has to match the other builders, or a round trip through FromQuaternionPose would return
        ' different angles.
        Dim yawMatrix(,) As Double = New Double(2, 2) {}
        Dim pitchMatrix(,) As Double = New Double(2, 2) {}
        Dim rollMatrix(,) As Double = New Double(2, 2) {}
        Dim rotation(,) As Double = New Double(2, 2) {}

        'Get the rotation matrix that represents the position of this system relative to the reference one
        yawMatrix = YawRotation(source.AngleX)
        pitchMatrix = PitchRotation(source.AngleY)
        rollMatrix = RollRotation(source.AngleZ)
        rotation = MatrixMath.Multiply(MatrixMath.Multiply(yawMatrix, pitchMatrix), rollMatrix) 'yaw * pitch * roll

        'return the quaternion that represent the rotation matrix with the first output as real part and the other three the complex part
        Dim result As QuaternionPose = RotationToQuaternion(rotation)
        ' RotationToQuaternion sets only the rotation fields, so the position is copied across
        ' afterwards.
        result.PositionX = source.PositionX
        result.PositionY = source.PositionY
        result.PositionZ = source.PositionZ

        Return result
    End Function
    'from QuaternionPose to Pose
    Public Function FromQuaternionPose(ByVal source As QuaternionPose) As Pose
        ' Uses the function name as its result variable; the quaternion is expanded to a 0-based
        ' matrix and read back as yaw, pitch and roll, so (W,X,Y,Z) = (1,0,0,0) gives all angles 0
        ' and (0,0,0,1), a half turn about Z, gives yaw 180 with pitch and roll 0.
        Dim rotation(,) As Double = New Double(2, 2) {}
        FromQuaternionPose.PositionX = source.PositionX
        FromQuaternionPose.PositionY = source.PositionY
        FromQuaternionPose.PositionZ = source.PositionZ

        'return the rotation matrix that is represented by this quaternion
        rotation = QuaternionToRotation(source)

        'return the angles of the system represented by this rotation matrix
        FromQuaternionPose.AngleX = YawFromMatrix(rotation)
        FromQuaternionPose.AngleY = PitchFromMatrix(rotation)
        FromQuaternionPose.AngleZ = RollFromMatrix(rotation)

        Return FromQuaternionPose
    End Function
    'from EulerPose to Pose
    Public Function FromEulerPose(ByVal source As EulerPose) As Pose
        ' Goes through the rotation matrix because ZYZ angles and yaw-pitch-roll angles do not map
        ' term by term: Alpha 90, Beta 0, Gamma 0 gives yaw 90, and Alpha 30, Beta 0, Gamma 60
        ' also gives yaw 90.
        Dim rotation(,) As Double = New Double(2, 2) {}

        FromEulerPose.PositionX = source.PositionX
        FromEulerPose.PositionY = source.PositionY
        FromEulerPose.PositionZ = source.PositionZ

        'return the rotation matrix that is represented by these euler angles
        rotation = EulerToRotation(source)

        'return the angles of the system represented by this rotation matrix
        FromEulerPose.AngleX = YawFromMatrix(rotation)
        FromEulerPose.AngleY = PitchFromMatrix(rotation)
        FromEulerPose.AngleZ = RollFromMatrix(rotation)

        Return FromEulerPose
    End Function
    'from Pose to EulerPose
    Public Function ToEulerPose(ByVal source As Pose) As EulerPose
        ' Same matrix product as ToQuaternionPose; RotationToEuler leaves the position fields at
        ' zero, hence the copy after it.
        Dim yawMatrix(,) As Double = New Double(2, 2) {}
        Dim pitchMatrix(,) As Double = New Double(2, 2) {}
        Dim rollMatrix(,) As Double = New Double(2, 2) {}
        Dim rotation(,) As Double = New Double(2, 2) {}

        'Get the rotation matrix that represents the position of this system relative to the reference one
        yawMatrix = YawRotation(source.AngleX)
        pitchMatrix = PitchRotation(source.AngleY)
        rollMatrix = RollRotation(source.AngleZ)
        rotation = MatrixMath.Multiply(MatrixMath.Multiply(yawMatrix, pitchMatrix), rollMatrix) 'yaw * pitch * roll

        'return the euler angles that represent the rotation matrix
        Dim result As EulerPose = RotationToEuler(rotation)
        result.PositionX = source.PositionX
        result.PositionY = source.PositionY
        result.PositionZ = source.PositionZ

        Return result
    End Function
    'from Pose to SphericalPose
    Public Function ToSphericalPose(ByVal source As Pose) As SphericalPose
        ' BuildRotationDegrees gives in closed form the same matrix as the yaw·pitch·roll product
        ' used by the other conversions.
        Dim rotation(,) As Double = New Double(2, 2) {}

        'Get the rotation matrix that represents the position of this system relative to the reference one
        rotation = BuildRotationDegrees(source.AngleX, source.AngleY, source.AngleZ)

        'return the spherical angles that represent the rotation matrix
        Dim result As SphericalPose = RotationToSpherical(rotation)
        result.PositionX = source.PositionX
        result.PositionY = source.PositionY
        result.PositionZ = source.PositionZ

        Return result
    End Function
    'from RotationMatrix to QuaternionPose
    Private Function RotationToQuaternion(ByVal matrix As Double(,)) As QuaternionPose
        ' Chooses which quaternion component comes from a square root by testing the trace and
        ' then the largest diagonal entry, so the divisor scale, four times that component, stays
        ' away from zero. Only entries 0..2 are read, so a 4x4 homogeneous matrix can be passed as
        ' is.
        Dim trace As Double = matrix(0, 0) + matrix(1, 1) + matrix(2, 2)
        Dim scale, qw, qx, qy, qz As Double

        If trace > 0 Then
            ' Identity: trace 3, scale = 2·sqrt(4) = 4, so W = 1 and X, Y, Z = 0.
            scale = Math.Sqrt(trace + 1) * 2
            qw = 0.25 * scale
            qx = (matrix(2, 1) - matrix(1, 2)) / scale
            qy = (matrix(0, 2) - matrix(2, 0)) / scale
            qz = (matrix(1, 0) - matrix(0, 1)) / scale
        ElseIf ((matrix(0, 0) > matrix(1, 1)) And (matrix(0, 0) > matrix(2, 2))) Then
            ' Half turn about X: diagonal (1, -1, -1), trace -1, so this branch runs with scale =
            ' 2·sqrt(4) = 4, giving X = 1 and W = 0.
            scale = Math.Sqrt(1.0 + matrix(0, 0) - matrix(1, 1) - matrix(2, 2)) * 2
            qw = (matrix(2, 1) - matrix(1, 2)) / scale
            qx = 0.25 * scale
            qy = (matrix(0, 1) + matrix(1, 0)) / scale
            qz = (matrix(0, 2) + matrix(2, 0)) / scale
        ElseIf (matrix(1, 1) > matrix(2, 2)) Then
            ' Reached when the trace is not positive and matrix(0, 0) is not the strict maximum; Y
            ' carries the square root here, and a tie between matrix(1, 1) and matrix(2, 2) goes
            ' to the Z branch below.
            scale = Math.Sqrt(1.0 + matrix(1, 1) - matrix(0, 0) - matrix(2, 2)) * 2
            qw = (matrix(0, 2) - matrix(2, 0)) / scale
            qx = (matrix(0, 1) + matrix(1, 0)) / scale
            qy = 0.25 * scale
            qz = (matrix(1, 2) + matrix(2, 1)) / scale
        Else
            scale = Math.Sqrt(1.0 + matrix(2, 2) - matrix(0, 0) - matrix(1, 1)) * 2
            qw = (matrix(1, 0) - matrix(0, 1)) / scale
            qx = (matrix(0, 2) + matrix(2, 0)) / scale
            qy = (matrix(1, 2) + matrix(2, 1)) / scale
            qz = 0.25 * scale
        End If

        RotationToQuaternion.QuatW = qw
        RotationToQuaternion.QuatX = qx
        RotationToQuaternion.QuatY = qy
        RotationToQuaternion.QuatZ = qz

        Return RotationToQuaternion
    End Function
    'from RotationMatrix to SphericalPose
    Private Function RotationToSpherical(ByVal matrix As Double(,)) As SphericalPose
        ' Reads degrees straight from the matrix: azimuth from the X and Y entries of the third
        ' column, polar as the arccosine of the bottom-right entry, twist from the third row; the
        ' position fields stay zero for the caller to fill. For the identity Polar is 0.
        RotationToSpherical.Azimuth = Math.Atan2(matrix(1, 2), matrix(0, 2)) * 180.0# / Math.PI
        RotationToSpherical.Twist = Math.Atan2(matrix(2, 1), -matrix(2, 0)) * 180.0# / Math.PI
        RotationToSpherical.Polar = Math.Acos(matrix(2, 2)) * 180.0# / Math.PI
    End Function
    'from RotationMatrix to SphericalPose
    Private Function RotationToSphericalAlt(ByVal matrix As Double(,)) As SphericalPose
        Dim polar As Double = Math.Acos(matrix(2, 2)) * 180.0# / Math.PI
        Dim azimuth As Double

        If ((matrix(0, 2) = 0.0#) AndAlso (matrix(1, 2) = 0.0#)) Then
            azimuth = 0.0#
        ElseIf (Math.Sin(polar * Math.PI / 180.0#) < 0.0#) Then
            azimuth = Math.Atan2(-1.0# * matrix(0, 2), -1.0# * matrix(1, 2))
        Else
            azimuth = Math.Atan2(1.0# * matrix(0, 2), 1.0# * matrix(1, 2))
        End If
        azimuth = azimuth * 180.0# / Math.PI

        Dim twist As Double = Math.Atan2(CosDeg(azimuth) * matrix(1, 1) - SinDeg(azimuth) * matrix(0, 1), CosDeg(azimuth) * matrix(1, 0) - SinDeg(azimuth) * matrix(0, 0)) * 180.0# / Math.PI

        Return Nothing
    End Function
    'from RotationMatrix to EulerPose
    Private Function RotationToEuler(ByVal matrix As Double(,)) As EulerPose
        ' Inverts EulerToRotation: beta from the arccosine in [0, 180], alpha from the third
        ' column, and gamma from the rows once the alpha rotation is taken out.
        Dim beta As Double = Math.Acos(matrix(2, 2)) * 180.0# / GetPi()
        Dim alpha As Double

        ' A third column with no X or Y part means beta is 0 or 180 and alpha and gamma turn about
        ' the same axis, so alpha is fixed at 0 and gamma takes the whole turn: a pure 30-degree
        ' turn about Z gives alpha 0, beta 0, gamma 30.
        If (matrix(0, 2) = 0.0# AndAlso matrix(1, 2) = 0.0#) Then
            alpha = 0.0#
        Else
            alpha = Math.Atan2(
                IIf(Math.Sin(beta * GetPi() / 180.0#) < 0.0#, -1.0#, 1.0#) * matrix(1, 2),
                IIf(Math.Sin(beta * GetPi() / 180.0#) < 0.0#, -1.0#, 1.0#) * matrix(0, 2)
            ) * 180.0# / GetPi()
        End If

        ' Rz(-alpha) applied to the matrix leaves Ry(beta)·Rz(gamma), whose middle row is (sin
        ' gamma, cos gamma, 0); the two Atan2 arguments are that row's first two entries.
        Dim gamma As Double = Math.Atan2(Math.Cos(alpha * GetPi() / 180.0#) * matrix(1, 0) - Math.Sin(alpha * GetPi() / 180.0#) * matrix(0, 0), Math.Cos(alpha * GetPi() / 180.0#) * matrix(1, 1) - Math.Sin(alpha * GetPi() / 180.0#) * matrix(0, 1)) * 180.0# / GetPi()

        Dim result As EulerPose
        result.Alpha = alpha
        result.Beta = beta
        result.Gamma = gamma

        Return result
    End Function
    'from QuaternionPose to RotationMatrix
    Private Function QuaternionToRotation(ByVal quat As QuaternionPose) As Double(,)
        ' Builds the standard rotation matrix and scales every entry by 1/(W²+X²+Y²+Z²), so
        ' (2,0,0,0) still yields the identity; an all-zero quaternion makes the factor infinite
        ' and the entries NaN.
        Dim matrix(,) As Double = New Double(2, 2) {}
        Dim ww As Double = quat.QuatW * quat.QuatW, xx As Double = quat.QuatX * quat.QuatX, yy As Double = quat.QuatY * quat.QuatY, zz As Double = quat.QuatZ * quat.QuatZ
        Dim invNorm As Double = 1.0# / (xx + yy + zz + ww)

        matrix(0, 0) = (xx - yy - zz + ww) * invNorm
        matrix(1, 1) = (-xx + yy - zz + ww) * invNorm
        matrix(2, 2) = (-xx - yy + zz + ww) * invNorm

        ' Each off-diagonal pair shares one product of two vector components and one of a
        ' component with W; the sign between them decides which side of the diagonal gets the sum.
        Dim tmp1 As Double = quat.QuatX * quat.QuatY
        Dim tmp2 As Double = quat.QuatZ * quat.QuatW

        matrix(1, 0) = 2.0# * (tmp1 + tmp2) * invNorm
        matrix(0, 1) = 2.0# * (tmp1 - tmp2) * invNorm

        tmp1 = quat.QuatX * quat.QuatZ
        tmp2 = quat.QuatY * quat.QuatW

        matrix(2, 0) = 2.0# * (tmp1 - tmp2) * invNorm
        matrix(0, 2) = 2.0# * (tmp1 + tmp2) * invNorm

        tmp1 = quat.QuatY * quat.QuatZ
        tmp2 = quat.QuatX * quat.QuatW

        matrix(2, 1) = 2.0# * (tmp1 + tmp2) * invNorm
        matrix(1, 2) = 2.0# * (tmp1 - tmp2) * invNorm

        Return matrix
    End Function
    'from EulerPose to RotationMatrix
    Private Function EulerToRotation(ByVal source As EulerPose) As Double(,)
        '        | cosa*cosb*cosr-sina*sinr    -cosa*cosb*sinr-sina*cosr    cosa*sinb |
        'general | sina*cosb*cosr+cosa*sinr    -sina*cosb*sinr+cosa*cosr    sina*sinb |
        '        |                                                                  |
        '        |           -sinb*cosr               sinb*sinr                 cosb  |

        Dim matrix(2, 2) As Double

        ' Each angle is converted from degrees at every use; the 0-based entries follow the
        ' general form above row by row, with r standing for gamma.
        matrix(0, 0) = Math.Cos(source.Alpha * GetPi() / 180.0#) * Math.Cos(source.Beta * GetPi() / 180.0#) * Math.Cos(source.Gamma * GetPi() / 180.0#) - _
                    Math.Sin(source.Alpha * GetPi() / 180.0#) * Math.Sin(source.Gamma * GetPi() / 180.0#)
        matrix(0, 1) = -Math.Cos(source.Alpha * GetPi() / 180.0#) * Math.Cos(source.Beta * GetPi() / 180.0#) * Math.Sin(source.Gamma * GetPi() / 180.0#) - _
                    Math.Sin(source.Alpha * GetPi() / 180.0#) * Math.Cos(source.Gamma * GetPi() / 180.0#)
        matrix(0, 2) = Math.Cos(source.Alpha * GetPi() / 180.0#) * Math.Sin(source.Beta * GetPi() / 180.0#)

        matrix(1, 0) = Math.Sin(source.Alpha * GetPi() / 180.0#) * Math.Cos(source.Beta * GetPi() / 180.0#) * Math.Cos(source.Gamma * GetPi() / 180.0#) + _
                    Math.Cos(source.Alpha * GetPi() / 180.0#) * Math.Sin(source.Gamma * GetPi() / 180.0#)
        matrix(1, 1) = -Math.Sin(source.Alpha * GetPi() / 180.0#) * Math.Cos(source.Beta * GetPi() / 180.0#) * Math.Sin(source.Gamma * GetPi() / 180.0#) + _
                    Math.Cos(source.Alpha * GetPi() / 180.0#) * Math.Cos(source.Gamma * GetPi() / 180.0#)
        matrix(1, 2) = Math.Sin(source.Alpha * GetPi() / 180.0#) * Math.Sin(source.Beta * GetPi() / 180.0#)

        matrix(2, 0) = -Math.Sin(source.Beta * GetPi() / 180.0#) * Math.Cos(source.Gamma * GetPi() / 180.0#)
        matrix(2, 1) = Math.Sin(source.Beta * GetPi() / 180.0#) * Math.Sin(source.Gamma * GetPi() / 180.0#)
        matrix(2, 2) = Math.Cos(source.Beta * GetPi() / 180.0#)

        Return matrix
    End Function
    ''' <summary>
    ''' Returns Math.PI; used by the ZYZ conversions.
    ''' </summary>
    Private Function GetPi() As Double
        Return Math.PI
    End Function
    'format some vars using the currentcultureinfo
    Public Function FormatLength(ByVal value As Double) As String
        ' Formats with the shared length format, then swaps the culture's decimal separator for
        ' the fixed StringTable string, which ParsePose and its siblings map back.
        Return Format(value, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
    End Function
    Public Function FormatAngle(ByVal value As Double) As String
        Return Format(value, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
    End Function
    Public Function FormatMatrixValue(ByVal value As Double) As String
        Return Format(value, matrixFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
    End Function

    Public Function PoseToString(ByVal source As Pose) As String
        ' Twelve parts alternate a label from StringTable with a value: the three positions in the
        ' length format, then AngleX, AngleY and AngleZ in the angle format; String.Concat adds
        ' nothing between parts, so the labels carry any spacing.
        Dim parts(11) As String

        parts(0) = StringTable.GetString(534130062)
        parts(1) = Format(source.PositionX, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(2) = StringTable.GetString(534130105)
        parts(3) = Format(source.PositionY, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(4) = StringTable.GetString(534130082)
        parts(5) = Format(source.PositionZ, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(6) = StringTable.GetString(534130095)
        parts(7) = Format(source.AngleX, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(8) = StringTable.GetString(534130136)
        parts(9) = Format(source.AngleY, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(10) = StringTable.GetString(534130117)
        parts(11) = Format(source.AngleZ, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))

        Return String.Concat(parts)
    End Function
    Public Function SphericalPoseToString(ByVal source As SphericalPose) As String
        ' Same layout as PoseToString with Azimuth, Polar and Twist in the three angle slots.
        Dim parts(11) As String

        parts(0) = StringTable.GetString(534130062)
        parts(1) = Format(source.PositionX, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(2) = StringTable.GetString(534130105)
        parts(3) = Format(source.PositionY, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(4) = StringTable.GetString(534130082)
        parts(5) = Format(source.PositionZ, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(6) = StringTable.GetString(534130082)
        parts(7) = Format(source.Azimuth, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(8) = StringTable.GetString(534130105)
        parts(9) = Format(source.Polar, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(10) = StringTable.GetString(534130082)
        parts(11) = Format(source.Twist, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))

        Return String.Concat(parts)
    End Function
    'Display alghoritm for a Pose
    Public Function PoseToStringZyx(ByVal source As Pose) As String
        ' Positions as in PoseToString, but the angles are listed AngleZ, AngleY, AngleX, each
        ' behind its own label, so the rotation about X comes first.
        Dim parts(11) As String

        parts(0) = StringTable.GetString(534130062)
        parts(1) = Format(source.PositionX, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(2) = StringTable.GetString(534130105)
        parts(3) = Format(source.PositionY, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(4) = StringTable.GetString(534130082)
        parts(5) = Format(source.PositionZ, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(6) = StringTable.GetString(534130126)
        parts(7) = Format(source.AngleZ, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(8) = StringTable.GetString(534130171)
        parts(9) = Format(source.AngleY, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(10) = StringTable.GetString(534130148)
        parts(11) = Format(source.AngleX, angleFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))

        Return String.Concat(parts)
    End Function
    Public Function QuaternionPoseToString(ByVal source As QuaternionPose) As String
        'Display alghoritm for a quaternion
        Dim parts(14) As String

        parts(0) = StringTable.GetString(534129681)
        parts(1) = Format(source.PositionX, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(2) = StringTable.GetString(534144104)
        parts(3) = Format(source.PositionY, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(4) = StringTable.GetString(534144104)
        parts(5) = Format(source.PositionZ, lengthFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(6) = StringTable.GetString(534129688)
        parts(7) = Format(source.QuatW, matrixFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(8) = StringTable.GetString(534144104)
        parts(9) = Format(source.QuatX, matrixFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(10) = StringTable.GetString(534144104)
        parts(11) = Format(source.QuatY, matrixFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(12) = StringTable.GetString(534144104)
        parts(13) = Format(source.QuatZ, matrixFormat).Replace(DecimalSeparator, StringTable.GetString(534144289))
        parts(14) = StringTable.GetString(534129666)

        Return String.Concat(parts)
    End Function
    'from String to Pose
    Public Function ParsePose(ByVal text As String) As Pose
        ' Parses keyword-value text: one StringTable string becomes the split separator and commas
        ' become spaces, then each token equal, ignoring case, to one of six keywords takes the
        ' next token as its value, after the fixed decimal string is mapped to the current
        ' culture's separator and the text is converted to Double implicitly.
        Dim separator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        text = text.Replace(StringTable.GetString(534144170), StringTable.GetString(534137000)).Replace(","c, " "c)
        Dim tokens() As String = Split(text, StringTable.GetString(534137000))
        Dim start As Integer = 0
        Dim last As Integer
        Dim index As Integer
        Dim posX, posY, posZ, angX, angY, angZ As Double

        ' Missing keywords leave their value at 0 and a repeated keyword keeps its last value; a
        ' keyword as the final token makes tokens(index + 1) throw IndexOutOfRangeException, and a
        ' value that cannot convert throws InvalidCastException.
        last = tokens.Length - 1
        index = start
        Do While index <= last
            tokens(index).Trim()
            If tokens(index).ToLower = StringTable.GetString(534129677) Then posX = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129717) Then posY = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129725) Then posZ = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129701) Then angX = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129709) Then angY = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129749) Then angZ = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            index += 1
        Loop

        Dim result As Pose
        result.PositionX = posX
        result.PositionY = posY
        result.PositionZ = posZ
        result.AngleX = angX
        result.AngleY = angY
        result.AngleZ = angZ
        Return result
    End Function
    'from String to QuaternionPose
    Public Function ParseQuaternionPose(ByVal text As String) As QuaternionPose
        ' Reads values by position, not by keyword: after three StringTable strings are removed
        ' and commas turned into spaces, tokens 0 to 6 become X, Y, Z, W, X, Y, Z; fewer than
        ' seven tokens throws IndexOutOfRangeException and extra tokens are ignored.
        Dim separator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        text = text.Replace(StringTable.GetString(534145005), String.Empty).Replace(StringTable.GetString(534144533), String.Empty).Replace(StringTable.GetString(534137000), String.Empty)
        text = text.Replace(","c, " "c)
        Dim tokens() As String = Split(text, StringTable.GetString(534137000))

        Dim result As QuaternionPose
        result.PositionX = tokens(0).Replace(StringTable.GetString(534144289), separator)
        result.PositionY = tokens(1).Replace(StringTable.GetString(534144289), separator)
        result.PositionZ = tokens(2).Replace(StringTable.GetString(534144289), separator)
        result.QuatW = tokens(3).Replace(StringTable.GetString(534144289), separator)
        result.QuatX = tokens(4).Replace(StringTable.GetString(534144289), separator)
        result.QuatY = tokens(5).Replace(StringTable.GetString(534144289), separator)
        result.QuatZ = tokens(6).Replace(StringTable.GetString(534144289), separator)
        Return result
    End Function
    'from String to EulerPose
    Public Function ParseEulerPose(ByVal text As String) As EulerPose
        ' Same keyword scan as ParsePose, with one more StringTable string mapped to the split
        ' separator and colons turned into spaces. Alpha is read under the keyword ParsePose uses
        ' for AngleX, while Beta and Gamma have their own; a trailing keyword or an unconvertible
        ' value throws as in ParsePose.
        Dim separator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        text = text.Replace(StringTable.GetString(534144170), StringTable.GetString(534137000)).Replace(StringTable.GetString(534129757), StringTable.GetString(534137000)).Replace(":"c, " "c)
        Dim tokens() As String = Split(text, StringTable.GetString(534137000))
        Dim start As Integer = 0
        Dim last As Integer
        Dim index As Integer
        Dim posX, posY, posZ, alpha, beta, gamma As Double

        last = tokens.Length - 1
        index = start
        Do While index <= last
            tokens(index).Trim()
            If tokens(index).ToLower = StringTable.GetString(534129677) Then posX = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129717) Then posY = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129725) Then posZ = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129701) Then alpha = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129732) Then beta = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            If tokens(index).ToLower = StringTable.GetString(534129740) Then gamma = tokens(index + 1).Replace(StringTable.GetString(534144289), separator)
            index += 1
        Loop

        Dim result As EulerPose
        result.PositionX = posX
        result.PositionY = posY
        result.PositionZ = posZ
        result.Alpha = alpha
        result.Beta = beta
        result.Gamma = gamma
        Return result
    End Function

    Public Function PosesEqual(ByVal poseA As Pose, ByVal poseB As Pose) As Boolean
        ' Exact comparison of all six fields with no tolerance, so poses that went through a
        ' matrix round trip can differ in the last bits and compare unequal; a NaN field never
        ' compares equal.
        Dim equal As Boolean = True
        If poseA.PositionX <> poseB.PositionX Then equal = False
        If poseA.PositionY <> poseB.PositionY Then equal = False
        If poseA.PositionZ <> poseB.PositionZ Then equal = False
        If poseA.AngleX <> poseB.AngleX Then equal = False
        If poseA.AngleY <> poseB.AngleY Then equal = False
        If poseA.AngleZ <> poseB.AngleZ Then equal = False
        Return equal
    End Function
    Public Function PosePairsEqual(ByVal pairA As NamedPosePair, ByVal pairB As NamedPosePair) As Boolean
        ' Same exact field-by-field test on Start and End; Name is ignored.
        Dim equal As Boolean = True
        If pairA.Start.PositionX <> pairB.Start.PositionX Then equal = False
        If pairA.Start.PositionY <> pairB.Start.PositionY Then equal = False
        If pairA.Start.PositionZ <> pairB.Start.PositionZ Then equal = False
        If pairA.Start.AngleX <> pairB.Start.AngleX Then equal = False
        If pairA.Start.AngleY <> pairB.Start.AngleY Then equal = False
        If pairA.Start.AngleZ <> pairB.Start.AngleZ Then equal = False
        If pairA.[End].PositionX <> pairB.[End].PositionX Then equal = False
        If pairA.[End].PositionY <> pairB.[End].PositionY Then equal = False
        If pairA.[End].PositionZ <> pairB.[End].PositionZ Then equal = False
        If pairA.[End].AngleX <> pairB.[End].AngleX Then equal = False
        If pairA.[End].AngleY <> pairB.[End].AngleY Then equal = False
        If pairA.[End].AngleZ <> pairB.[End].AngleZ Then equal = False
        Return equal
    End Function

    Public Function InvertPose(ByVal source As Pose) As Pose
        ' source is a ByVal copy, so InvertInPlace changes only the copy and the caller's pose is
        ' untouched.
        InvertInPlace(source)
        Return source
    End Function

    'Make the Direct Matrix = Inverse Transpose matrix then converted into Euler angles
    Public Function InversePose(ByVal source As Pose) As Pose
        ' Delegates to the variant that switches formulas near pitch ±90 degrees.
        Return InversePoseSafe(source)
    End Function

    Public Function InversePoseBasic(ByVal source As Pose) As Pose
        ' The inverse of a rigid transform (R, p) is (R^T, -R^T·p); arrays here are 1-based with
        ' row and column 0 unused. Any exception is swallowed and the default Pose, all zeros, is
        ' returned.
        Dim translation(3) As Double
        Dim rotated(3) As Double
        Dim rotation(3, 3) As Double
        Dim transposed(3, 3) As Double
        Dim angleY, angleZ As Double
        Dim inverse, result As Pose
        Try
            Dim angleX As Double = DegToRad(source.AngleX)
            angleY = DegToRad(source.AngleY)
            angleZ = DegToRad(source.AngleZ)
            BuildRotationRadians(angleX, angleY, angleZ, rotation)
            ' Copies the transpose entry by entry into a second array so rotation itself stays
            ' intact.
            transposed(1, 1) = rotation(1, 1)
            transposed(2, 2) = rotation(2, 2)
            transposed(3, 3) = rotation(3, 3)
            transposed(1, 2) = rotation(2, 1)
            transposed(1, 3) = rotation(3, 1)
            transposed(2, 1) = rotation(1, 2)
            transposed(2, 3) = rotation(3, 2)
            transposed(3, 1) = rotation(1, 3)
            transposed(3, 2) = rotation(2, 3)
            translation(1) = -source.PositionX
            translation(2) = -source.PositionY
            translation(3) = -source.PositionZ
            MultiplyMatrixVector3(transposed, translation, rotated)
            inverse.PositionX = rotated(1)
            inverse.PositionY = rotated(2)
            inverse.PositionZ = rotated(3)
            ' Roll comes directly from Atan2 of the third-row entries, both of which shrink toward
            ' zero at pitch ±90.
            ExtractAnglesSimple(transposed, inverse)
            result = inverse
        Catch ex As Exception
        End Try
        Return result
    End Function

    Public Function InversePoseSafe(ByVal source As Pose) As Pose
        ' Example: position (1, 0, 0) with AngleX 90 gives R^T rows (0,1,0), (-1,0,0), (0,0,1);
        ' R^T·(-1,0,0) = (0,1,0), and the angles come back as AngleX -90. Exceptions are swallowed
        ' and a zero Pose is returned.
        Dim translation(3) As Double
        Dim rotated(3) As Double
        Dim rotation(3, 3) As Double
        Dim transposed(3, 3) As Double
        Dim angleY, angleZ As Double
        Dim inverse, result As Pose
        Try
            Dim angleX As Double = DegToRad(source.AngleX)
            angleY = DegToRad(source.AngleY)
            angleZ = DegToRad(source.AngleZ)
            BuildRotationRadians(angleX, angleY, angleZ, rotation)
            transposed(1, 1) = rotation(1, 1)
            transposed(2, 2) = rotation(2, 2)
            transposed(3, 3) = rotation(3, 3)
            transposed(1, 2) = rotation(2, 1)
            transposed(1, 3) = rotation(3, 1)
            transposed(2, 1) = rotation(1, 2)
            transposed(2, 3) = rotation(3, 2)
            transposed(3, 1) = rotation(1, 3)
            transposed(3, 2) = rotation(2, 3)
            translation(1) = -source.PositionX
            translation(2) = -source.PositionY
            translation(3) = -source.PositionZ
            MultiplyMatrixVector3(transposed, translation, rotated)
            inverse.PositionX = rotated(1)
            inverse.PositionY = rotated(2)
            inverse.PositionZ = rotated(3)
            ' Switches to the gimbal-lock formulas when the magnitude of sin pitch reaches 0.9999.
            ExtractAnglesWithSingularity(transposed, inverse)
            result = inverse
        Catch ex As Exception
        End Try
        Return result
    End Function

    Public Sub MultiplyMatrixVector3(ByRef matrix As Double(,), ByRef vector As Double(), ByRef result As Double())
        ' 1-based 3x3 times 3-vector; result must be a different array from vector, since writing
        ' result(1) would change an input still needed for rows 2 and 3.
        For row As Short = 1 To 3
            result(row) = 0.0#
            For col As Short = 1 To 3
                result(row) = result(row) + matrix(row, col) * vector(col)
            Next
        Next
    End Sub

    Public Sub ExtractEulerAngles(ByRef matrix As Double(,), ByRef angles As Pose)
        ' Yaw comes first from the first column; pitch and roll are then read after undoing that
        ' yaw. pitchCos equals |cos pitch|, because a negative cos pitch also turns the yaw by
        ' 180, so pitch stays in [-90, 90]; the roll pair reduces to (sin roll, cos roll) for any
        ' yaw-pitch-roll matrix.
        angles.AngleX = Atan2Deg(matrix(2, 1), matrix(1, 1))
        Dim sinYaw As Double = SinDeg(angles.AngleX)
        Dim cosYaw As Double = CosDeg(angles.AngleX)
        Dim pitchSin As Double = -matrix(3, 1)
        Dim pitchCos As Double = cosYaw * matrix(1, 1) + sinYaw * matrix(2, 1)
        angles.AngleY = Atan2Deg(pitchSin, pitchCos)
        Dim rollSin As Double = sinYaw * matrix(1, 3) - cosYaw * matrix(2, 3)
        Dim rollCos As Double = -sinYaw * matrix(1, 2) + cosYaw * matrix(2, 2)
        angles.AngleZ = Atan2Deg(rollSin, rollCos)
    End Sub

    Public Sub ExtractAnglesSimple(ByRef matrix As Double(,), ByRef angles As Pose)
        ' Same yaw and pitch as ExtractEulerAngles but through Math.Atan2 without the near-zero
        ' guard of Atan2Deg, so at pitch ±90 yaw comes from two tiny numbers; roll is read
        ' straight from the third row.
        angles.AngleX = RadToDeg(Math.Atan2(matrix(2, 1), matrix(1, 1)))
        angles.AngleY = RadToDeg(Math.Atan2(-matrix(3, 1), matrix(1, 1) * Math.Cos(DegToRad(angles.AngleX)) + matrix(2, 1) * Math.Sin(DegToRad(angles.AngleX))))
        angles.AngleZ = RadToDeg(Math.Atan2(matrix(3, 2), matrix(3, 3)))
    End Sub

    Public Sub ExtractAnglesWithSingularity(ByRef matrix As Double(,), ByRef angles As Pose)
        ' Normal case while |sin pitch| < 0.9999, about pitch within ±89.19 degrees. Beyond it yaw
        ' is forced to 0 and roll takes the rotation from the first two rows, negated in the last
        ' branch; pitch there uses the AngleX already in the argument, which is 0 for the fresh
        ' Pose from InversePoseSafe. An entry of exactly -0.9999 fails both tests and takes the
        ' last branch.
        If matrix(3, 1) > -0.9999 AndAlso matrix(3, 1) < 0.9999 Then
            angles.AngleX = RadToDeg(Math.Atan2(matrix(2, 1), matrix(1, 1)))
            angles.AngleY = RadToDeg(Math.Atan2(-matrix(3, 1), matrix(1, 1) * Math.Cos(DegToRad(angles.AngleX)) + matrix(2, 1) * Math.Sin(DegToRad(angles.AngleX))))
            angles.AngleZ = RadToDeg(Math.Atan2(matrix(3, 2), matrix(3, 3)))
        ElseIf matrix(3, 1) < -0.9999 Then
            angles.AngleY = RadToDeg(Math.Atan2(-matrix(3, 1), matrix(1, 1) * Math.Cos(DegToRad(angles.AngleX)) + matrix(2, 1) * Math.Sin(DegToRad(angles.AngleX))))
            angles.AngleZ = RadToDeg(Math.Atan2(matrix(1, 2), matrix(2, 2)))
            angles.AngleX = 0.0#
        Else
            angles.AngleY = RadToDeg(Math.Atan2(-matrix(3, 1), matrix(1, 1) * Math.Cos(DegToRad(angles.AngleX)) + matrix(2, 1) * Math.Sin(DegToRad(angles.AngleX))))
            angles.AngleZ = RadToDeg(-Math.Atan2(matrix(1, 2), matrix(2, 2)))
            angles.AngleX = 0.0#
        End If
    End Sub

    Public Sub BuildRotationRadians(ByVal yaw As Double, ByRef pitch As Double, ByRef roll As Double, ByRef matrix As Double(,))
        ' Takes radians and fills only the 1-based entries (1..3, 1..3) with
        ' Rz(yaw)·Ry(pitch)·Rx(roll); BuildRotationDegrees writes the same entries 0-based from
        ' degrees.
        Dim cosYaw As Double = Math.Cos(yaw)
        Dim sinYaw As Double = Math.Sin(yaw)
        Dim cosPitch As Double = Math.Cos(pitch)
        Dim sinPitch As Double = Math.Sin(pitch)
        Dim cosRoll As Double = Math.Cos(roll)
        Dim sinRoll As Double = Math.Sin(roll)

        matrix(1, 1) = cosYaw * cosPitch
        matrix(2, 1) = sinYaw * cosPitch
        matrix(3, 1) = -sinPitch
        matrix(1, 2) = cosYaw * sinPitch * sinRoll - sinYaw * cosRoll
        matrix(2, 2) = sinYaw * sinPitch * sinRoll + cosYaw * cosRoll
        matrix(3, 2) = cosPitch * sinRoll
        matrix(1, 3) = cosYaw * sinPitch * cosRoll + sinYaw * sinRoll
        matrix(2, 3) = sinYaw * sinPitch * cosRoll - cosYaw * sinRoll
        matrix(3, 3) = cosPitch * cosRoll
    End Sub

    Public Function InverseQuaternionPose(ByVal source As QuaternionPose) As QuaternionPose
        ' Inverts the full 4x4 through MatrixMath.Inverse rather than by transposition; the
        ' quaternion is rebuilt from the inverse's upper-left 3x3 and may come back with the
        ' opposite sign, which is the same rotation.
        Return HomogeneousToQuaternionPose(MatrixMath.Inverse(QuaternionPoseToHomogeneous(source)))
    End Function

    Public Function InverseMatrixPose(ByVal source As Pose) As Pose
        ' General 4x4 inverse, then MatrixToAngles reads the angles and column 3 supplies the
        ' translation.
        Return HomogeneousToPose(MatrixMath.Inverse(PoseToHomogeneous(source)))
    End Function

    Public Function PoseToHomogeneous(ByVal source As Pose) As Double(,)
        ' 0-based 4x4: rotation in the upper-left 3x3, translation in column 3, bottom row 0, 0,
        ' 0, 1 because the new array starts zeroed and only (3, 3) is set.
        Dim yawMatrix(,) As Double = New Double(2, 2) {}
        Dim pitchMatrix(,) As Double = New Double(2, 2) {}
        Dim rollMatrix(,) As Double = New Double(2, 2) {}
        Dim rotation(,) As Double = New Double(2, 2) {}
        Dim homogeneous(,) As Double = New Double(3, 3) {}

        yawMatrix = YawRotation(source.AngleX)
        pitchMatrix = PitchRotation(source.AngleY)
        rollMatrix = RollRotation(source.AngleZ)
        rotation = MatrixMath.Multiply(MatrixMath.Multiply(yawMatrix, pitchMatrix), rollMatrix)

        For row As Integer = 0 To 2
            For col As Integer = 0 To 2
                homogeneous(row, col) = rotation(row, col)
            Next
        Next
        homogeneous(3, 3) = 1.0#
        homogeneous(0, 3) = source.PositionX
        homogeneous(1, 3) = source.PositionY
        homogeneous(2, 3) = source.PositionZ

        Return homogeneous
    End Function

    Public Function QuaternionPoseToHomogeneous(ByVal source As QuaternionPose) As Double(,)
        ' Same layout as PoseToHomogeneous with the rotation taken from the quaternion, normalised
        ' by QuaternionToRotation.
        Dim rotation(,) As Double = New Double(2, 2) {}
        Dim homogeneous(,) As Double = New Double(3, 3) {}

        rotation = QuaternionToRotation(source)

        For row As Integer = 0 To 2
            For col As Integer = 0 To 2
                homogeneous(row, col) = rotation(row, col)
            Next
        Next
        homogeneous(3, 3) = 1.0#
        homogeneous(0, 3) = source.PositionX
        homogeneous(1, 3) = source.PositionY
        homogeneous(2, 3) = source.PositionZ

        Return homogeneous
    End Function

    Public Function HomogeneousToPose(ByVal matrix As Double(,)) As Pose
        ' result is a fresh Pose whose angle fields MatrixToAngles fills by reference.
        Dim result As Pose
        MatrixToAngles(matrix, result.AngleX, result.AngleY, result.AngleZ)
        result.PositionX = matrix(0, 3)
        result.PositionY = matrix(1, 3)
        result.PositionZ = matrix(2, 3)
        Return result
    End Function

    Public Function HomogeneousToQuaternionPose(ByVal matrix As Double(,)) As QuaternionPose
        ' RotationToQuaternion reads only entries 0..2, so it sees just the rotation block of the
        ' 4x4.
        Dim result As QuaternionPose = RotationToQuaternion(matrix)
        result.PositionX = matrix(0, 3)
        result.PositionY = matrix(1, 3)
        result.PositionZ = matrix(2, 3)
        Return result
    End Function

    Public Function RecomputeAngles(ByVal source As Pose) As Pose
        ' Rebuilds the matrix and reads the angles back, giving the canonical yaw-pitch-roll for
        ' the same rotation with pitch in [-90, 90]; the position fields stay zero. Example:
        ' AngleY 120 alone gives matrix(0, 0) = matrix(2, 2) = -0.5, so yaw and roll pick up the
        ' 180 offset and the result is (180, 60, 180). Exceptions are swallowed and yield a zero
        ' Pose.
        Dim angles, result As Pose
        Try
            Dim yawMatrix(,) As Double = New Double(2, 2) {}
            Dim pitchMatrix(,) As Double = New Double(2, 2) {}
            Dim rollMatrix(,) As Double = New Double(2, 2) {}
            Dim rotation(,) As Double = New Double(2, 2) {}
            yawMatrix = YawRotation(source.AngleX)
            pitchMatrix = PitchRotation(source.AngleY)
            rollMatrix = RollRotation(source.AngleZ)
            rotation = MatrixMath.Multiply(MatrixMath.Multiply(yawMatrix, pitchMatrix), rollMatrix)
            angles.AngleX = YawFromMatrix(rotation)
            angles.AngleY = PitchFromMatrix(rotation)
            angles.AngleZ = RollFromMatrix(rotation)
            result = angles
        Catch ex As Exception
        End Try
        Return result
    End Function

    Public Function ComposePoses(ByVal basePose As Pose, ByVal relativePose As Pose) As Pose
        ' Returns basePose followed by relativePose: rotation R1·R2 and position R1·p2 + p1.
        ' Example: base at (10, 0, 0) with AngleX 90 and relative at (1, 0, 0) with no angles
        ' gives position (10, 1, 0) and AngleX 90.
        Dim yawMatrix1(,) As Double = New Double(2, 2) {}
        Dim pitchMatrix1(,) As Double = New Double(2, 2) {}
        Dim rollMatrix1(,) As Double = New Double(2, 2) {}
        Dim rotation1(,) As Double = New Double(2, 2) {}
        Dim yawMatrix2(,) As Double = New Double(2, 2) {}
        Dim pitchMatrix2(,) As Double = New Double(2, 2) {}
        Dim rollMatrix2(,) As Double = New Double(2, 2) {}
        Dim rotation2(,) As Double = New Double(2, 2) {}
        Dim combined(,) As Double = New Double(2, 2) {}
        Dim translation(,) As Double = New Double(3, 3) {}
        Dim rotation4(,) As Double = New Double(3, 3) {}
        Dim transform(,) As Double = New Double(3, 3) {}
        Dim row0(,) As Double = New Double(0, 3) {}
        Dim row1(,) As Double = New Double(0, 3) {}
        Dim row2(,) As Double = New Double(0, 3) {}
        Dim point(,) As Double = New Double(3, 0) {}
        Dim resultX(,) As Double = New Double(3, 3) {}
        Dim resultY(,) As Double = New Double(3, 3) {}
        Dim resultZ(,) As Double = New Double(3, 3) {}

        yawMatrix1 = YawRotation(basePose.AngleX)
        pitchMatrix1 = PitchRotation(basePose.AngleY)
        rollMatrix1 = RollRotation(basePose.AngleZ)
        rotation1 = MatrixMath.Multiply(MatrixMath.Multiply(yawMatrix1, pitchMatrix1), rollMatrix1)
        yawMatrix2 = YawRotation(relativePose.AngleX)
        pitchMatrix2 = PitchRotation(relativePose.AngleY)
        rollMatrix2 = RollRotation(relativePose.AngleZ)
        rotation2 = MatrixMath.Multiply(MatrixMath.Multiply(yawMatrix2, pitchMatrix2), rollMatrix2)
        combined = MatrixMath.Multiply(rotation1, rotation2)

        Dim result As Pose
        result.AngleX = YawFromMatrix(combined)
        result.AngleY = PitchFromMatrix(combined)
        result.AngleZ = RollFromMatrix(combined)

        For row As Integer = 0 To 2
            For col As Integer = 0 To 2
                rotation4(row, col) = rotation1(row, col)
            Next
        Next
        ' Translation times rotation forms the 4x4 base transform [R1 p1; 0 1]; each of its first
        ' three rows is then multiplied by the homogeneous point (p2, 1) as a 1x4 by 4x1 product.
        rotation4(3, 3) = 1.0#
        translation(0, 0) = 1.0#
        translation(1, 1) = 1.0#
        translation(2, 2) = 1.0#
        translation(3, 3) = 1.0#
        translation(0, 3) = basePose.PositionX
        translation(1, 3) = basePose.PositionY
        translation(2, 3) = basePose.PositionZ
        transform = MatrixMath.Multiply(translation, rotation4)

        For col As Integer = 0 To 3
            row0(0, col) = transform(0, col)
            row1(0, col) = transform(1, col)
            row2(0, col) = transform(2, col)
        Next
        point(0, 0) = relativePose.PositionX
        point(1, 0) = relativePose.PositionY
        point(2, 0) = relativePose.PositionZ
        point(3, 0) = 1.0#
        resultX = MatrixMath.Multiply(row0, point)
        resultY = MatrixMath.Multiply(row1, point)
        resultZ = MatrixMath.Multiply(row2, point)
        ' Each MatrixMath.Multiply result is 1x1 and read at (0, 0); the pre-sized 4x4 arrays are
        ' replaced.
        result.PositionX = resultX(0, 0)
        result.PositionY = resultY(0, 0)
        result.PositionZ = resultZ(0, 0)
        Return result
    End Function

    Public Function ComposeQuaternionPoses(ByVal basePose As QuaternionPose, ByVal relativePose As QuaternionPose) As QuaternionPose
        ' Same composition as ComposePoses with rotations built from quaternions; the combined
        ' quaternion comes from RotationToQuaternion of a product of normalised rotations, so it
        ' has unit length up to rounding whatever the inputs' norms.
        Dim rotation1(,) As Double = New Double(2, 2) {}
        Dim rotation2(,) As Double = New Double(2, 2) {}
        Dim combined(,) As Double = New Double(2, 2) {}
        Dim translation(,) As Double = New Double(3, 3) {}
        Dim rotation4(,) As Double = New Double(3, 3) {}
        Dim transform(,) As Double = New Double(3, 3) {}
        Dim row0(,) As Double = New Double(0, 3) {}
        Dim row1(,) As Double = New Double(0, 3) {}
        Dim row2(,) As Double = New Double(0, 3) {}
        Dim point(,) As Double = New Double(3, 0) {}
        Dim resultX(,) As Double = New Double(3, 3) {}
        Dim resultY(,) As Double = New Double(3, 3) {}
        Dim resultZ(,) As Double = New Double(3, 3) {}

        rotation1 = QuaternionToRotation(basePose)
        rotation2 = QuaternionToRotation(relativePose)
        combined = MatrixMath.Multiply(rotation1, rotation2)

        Dim result As QuaternionPose = RotationToQuaternion(combined)

        For row As Integer = 0 To 2
            For col As Integer = 0 To 2
                rotation4(row, col) = rotation1(row, col)
            Next
        Next
        rotation4(3, 3) = 1.0#
        translation(0, 0) = 1.0#
        translation(1, 1) = 1.0#
        translation(2, 2) = 1.0#
        translation(3, 3) = 1.0#
        translation(0, 3) = basePose.PositionX
        translation(1, 3) = basePose.PositionY
        translation(2, 3) = basePose.PositionZ
        transform = MatrixMath.Multiply(translation, rotation4)

        For col As Integer = 0 To 3
            row0(0, col) = transform(0, col)
            row1(0, col) = transform(1, col)
            row2(0, col) = transform(2, col)
        Next
        point(0, 0) = relativePose.PositionX
        point(1, 0) = relativePose.PositionY
        point(2, 0) = relativePose.PositionZ
        point(3, 0) = 1.0#
        resultX = MatrixMath.Multiply(row0, point)
        resultY = MatrixMath.Multiply(row1, point)
        resultZ = MatrixMath.Multiply(row2, point)
        result.PositionX = resultX(0, 0)
        result.PositionY = resultY(0, 0)
        result.PositionZ = resultZ(0, 0)
        Return result
    End Function

    Private Function BuildRotationDegrees(ByVal yaw As Double, ByRef pitch As Double, ByRef roll As Double) As Double(,)
        ' Closed-form Rz(yaw)·Ry(pitch)·Rx(roll) from degrees, 0-based; pitch and roll are ByRef
        ' but never written.
        Dim matrix(,) As Double = New Double(2, 2) {}
        Dim cosYaw As Double = Math.Cos(yaw * Math.PI / 180.0#)
        Dim sinYaw As Double = Math.Sin(yaw * Math.PI / 180.0#)
        Dim cosPitch As Double = Math.Cos(pitch * Math.PI / 180.0#)
        Dim sinPitch As Double = Math.Sin(pitch * Math.PI / 180.0#)
        Dim cosRoll As Double = Math.Cos(roll * Math.PI / 180.0#)
        Dim sinRoll As Double = Math.Sin(roll * Math.PI / 180.0#)

        matrix(0, 0) = cosYaw * cosPitch
        matrix(1, 0) = sinYaw * cosPitch
        matrix(2, 0) = -sinPitch
        matrix(0, 1) = cosYaw * sinPitch * sinRoll - sinYaw * cosRoll
        matrix(1, 1) = sinYaw * sinPitch * sinRoll + cosYaw * cosRoll
        matrix(2, 1) = cosPitch * sinRoll
        matrix(0, 2) = cosYaw * sinPitch * cosRoll + sinYaw * sinRoll
        matrix(1, 2) = sinYaw * sinPitch * cosRoll - cosYaw * sinRoll
        matrix(2, 2) = cosPitch * cosRoll
        Return matrix
    End Function

    Private Function YawRotation(ByVal angle As Double) As Double(,)
        ' 0-based rotation about Z; the new array is all zeros, so only the four trig entries and
        ' the 1 on the axis need setting.
        Dim matrix(,) As Double = New Double(2, 2) {}
        angle = DegToRad(angle)
        matrix(0, 0) = Math.Cos(angle)
        matrix(0, 1) = -Math.Sin(angle)
        matrix(1, 0) = Math.Sin(angle)
        matrix(1, 1) = Math.Cos(angle)
        matrix(2, 2) = 1.0#
        Return matrix
    End Function

    Private Function PitchRotation(ByVal angle As Double) As Double(,)
        ' Rotation about Y; sin sits at (0, 2) and -sin at (2, 0), the sign pattern of a
        ' right-handed turn about Y.
        Dim matrix(,) As Double = New Double(2, 2) {}
        angle = DegToRad(angle)
        matrix(0, 0) = Math.Cos(angle)
        matrix(0, 2) = Math.Sin(angle)
        matrix(2, 0) = -Math.Sin(angle)
        matrix(2, 2) = Math.Cos(angle)
        matrix(1, 1) = 1.0#
        Return matrix
    End Function

    Private Function RollRotation(ByVal angle As Double) As Double(,)
        ' Rotation about X, with the 1 at (0, 0).
        Dim matrix(,) As Double = New Double(2, 2) {}
        angle = DegToRad(angle)
        matrix(1, 1) = Math.Cos(angle)
        matrix(1, 2) = -Math.Sin(angle)
        matrix(2, 1) = Math.Sin(angle)
        matrix(2, 2) = Math.Cos(angle)
        matrix(0, 0) = 1.0#
        Return matrix
    End Function

    Private Sub MatrixToAngles(ByVal matrix As Double(,), ByRef yaw As Double, ByRef pitch As Double, ByRef roll As Double)
        ' The general branch gives yaw = atan2(matrix(1, 0), matrix(0, 0)), pitch =
        ' asin(-matrix(2, 0)) in [-90, 90] and roll = atan2(matrix(2, 1), matrix(2, 2)). Only
        ' matrix(2, 0) of exactly ±1 takes the first two branches, which share the same formulas;
        ' values a rounding step away stay in the general branch. The wrap steps fold anything
        ' outside [-180, 180] back by 360.
        If matrix(2, 0) = 1.0# Then
            yaw = RadToDeg(Math.Asin(matrix(1, 0)))
            pitch = RadToDeg(Math.Atan2(-matrix(2, 0), matrix(0, 0)))
            roll = RadToDeg(Math.Atan2(-matrix(1, 2), matrix(1, 1)))
        ElseIf matrix(2, 0) = -1.0# Then
            yaw = RadToDeg(Math.Asin(matrix(1, 0)))
            pitch = RadToDeg(Math.Atan2(-matrix(2, 0), matrix(0, 0)))
            roll = RadToDeg(Math.Atan2(-matrix(1, 2), matrix(1, 1)))
        Else
            yaw = RadToDeg(Math.Atan2(matrix(1, 0), matrix(0, 0)))
            pitch = RadToDeg(Math.Asin(-matrix(2, 0)))
            roll = RadToDeg(Math.Atan2(matrix(2, 1), matrix(2, 2)))
        End If
        If yaw < -180.0# Then
            yaw = yaw + 360.0#
        End If
        If yaw > 180.0# Then
            yaw = yaw - 360.0#
        End If
        If pitch < -180.0# Then
            pitch = pitch + 360.0#
        End If
        If pitch > 180.0# Then
            pitch = pitch - 360.0#
        End If
        If roll < -180.0# Then
            roll = roll + 360.0#
        End If
        If roll > 180.0# Then
            roll = roll - 360.0#
        End If
    End Sub

    Private Function YawFromMatrix(ByVal matrix As Double(,)) As Double
        ' Quadrant fix by hand: Atan of the ratio lies in (-90, 90), so 180 is added when
        ' matrix(0, 0) is negative, then the result wraps into [-180, 180]. Example: matrix(1, 0)
        ' = -1, matrix(0, 0) = -1 gives 45 + 180 = 225, wrapped to -135. matrix(0, 0) = 0 makes
        ' the ratio infinite and Atan gives ±90; both entries zero give NaN.
        Dim offset As Double = 0.0#
        Dim angle As Double = Math.Atan(matrix(1, 0) / matrix(0, 0))
        If matrix(0, 0) < 0.0# Then
            offset = 180.0#
        End If
        angle = RadToDeg(angle) + offset
        If angle > 180.0# Then
            angle -= 360.0#
        End If
        If angle < -180.0# Then
            angle += 360.0#
        End If
        Return angle
    End Function

    Private Function PitchFromMatrix(ByVal matrix As Double(,)) As Double
        ' Asin keeps the angle in [-90, 90], so the wrap steps never fire for valid input; an
        ' entry rounded just past ±1 makes Math.Asin return NaN.
        Dim angle As Double = Math.Asin(-matrix(2, 0))
        angle = RadToDeg(angle)
        If angle > 180.0# Then
            angle -= 360.0#
        End If
        If angle < -180.0# Then
            angle += 360.0#
        End If
        Return angle
    End Function

    Private Function RollFromMatrix(ByVal matrix As Double(,)) As Double
        ' Same quadrant fix as YawFromMatrix, applied to matrix(2, 1) over matrix(2, 2).
        Dim offset As Double = 0.0#
        Dim angle As Double = Math.Atan(matrix(2, 1) / matrix(2, 2))
        If matrix(2, 2) < 0.0# Then
            offset = 180.0#
        End If
        angle = RadToDeg(angle) + offset
        If angle > 180.0# Then
            angle -= 360.0#
        End If
        If angle < -180.0# Then
            angle += 360.0#
        End If
        Return angle
    End Function

    Private Function DegToRad(ByVal angle As Double) As Double
        angle = angle * Math.PI / 180.0#
        Return angle
    End Function

    Private Function RadToDeg(ByVal angle As Double) As Double
        angle = angle * 180.0# / Math.PI
        Return angle
    End Function

    Public Function SolveInverseKinematics() As Pose
        ' rotation is sized LinkCount by LinkCount, but BuildRotationMatrix uses only its 1-based
        ' 3x3 block.
        Dim rotation(,) As Double = New Double(LinkCount, LinkCount) {}
        Dim parameters(6) As Double

        ' Clears the angles of the nominal entries; the fit and the error check below use only
        ' their positions.
        For index As Integer = 1 To LinkCount
            DhParams(index).AngleX = 0.0#
            DhParams(index).AngleY = 0.0#
            DhParams(index).AngleZ = 0.0#
        Next
        ' Reset before fitting because FitFrameFromPoints only ever sets the flag to True.
        pointsCollinear = False
        Dim result As Pose = FitFrames(JointPoses, DhParams)
        ' Packs the guess into 1-based parameters(1..6): three positions, then AngleX, AngleY,
        ' AngleZ in degrees, the layout EvaluateModel unpacks.
        parameters(1) = result.PositionX
        parameters(2) = result.PositionY
        parameters(3) = result.PositionZ
        parameters(4) = result.AngleX
        parameters(5) = result.AngleY
        parameters(6) = result.AngleZ
        ' Stop tolerance on the change of residual norm between Gauss-Newton passes, in the same
        ' length units as the points.
        Dim tolerance As Double = 0.01
        RefineSolution(parameters, tolerance)
        result.PositionX = parameters(1)
        result.PositionY = parameters(2)
        result.PositionZ = parameters(3)
        result.AngleX = parameters(4)
        result.AngleY = parameters(5)
        result.AngleZ = parameters(6)
        ' The round trip through the matrix brings the refined angles back into canonical ranges;
        ' with pitch 0 a yaw of 370 returns as 10.
        BuildRotationMatrix(rotation, result.AngleX, result.AngleY, result.AngleZ)
        MatrixToEulerAngles(rotation, result.AngleX, result.AngleY, result.AngleZ)
        ' Each nominal point is carried into the measured frame and its distance to the matching
        ' measured point stored; MaxPositionError keeps the largest.
        MaxPositionError = 0.0#
        For index As Integer = 1 To LinkCount
            JointErrors(index) = PositionError(ComposePoses(result, DhParams(index)), JointPoses(index))
            If Math.Abs(JointErrors(index)) > MaxPositionError Then
                MaxPositionError = Math.Abs(JointErrors(index))
            End If
        Next
        Return result
    End Function

    Public Function PositionError(ByVal actual As Pose, ByVal expected As Pose) As Double
        ' Euclidean distance between the two positions, angles ignored; the same value as
        ' PositionDistance.
        Dim diff(3) As Double
        diff(1) = expected.PositionX - actual.PositionX
        diff(2) = expected.PositionY - actual.PositionY
        diff(3) = expected.PositionZ - actual.PositionZ
        Return VectorNorm(diff, 3)
    End Function

    Private Function FitFrames(ByVal measured As Pose(), ByVal nominal As Pose()) As Pose
        ' Copies positions into 1-based rows 1..LinkCount, columns 1..3, for FitFrameFromPoints,
        ' which builds a frame from rows 1 to 3 only.
        Dim nominalPoints(,) As Double = New Double(LinkCount, 3) {}
        Dim measuredPoints(,) As Double = New Double(LinkCount, 3) {}

        For index As Integer = 1 To LinkCount
            nominalPoints(index, 1) = nominal(index).PositionX
            nominalPoints(index, 2) = nominal(index).PositionY
            nominalPoints(index, 3) = nominal(index).PositionZ
            measuredPoints(index, 1) = measured(index).PositionX
            measuredPoints(index, 2) = measured(index).PositionY
            measuredPoints(index, 3) = measured(index).PositionZ
        Next
        Dim nominalFrame As Pose
        FitFrameFromPoints(nominalFrame, nominalPoints)
        Dim measuredFrame As Pose
        FitFrameFromPoints(measuredFrame, measuredPoints)
        ' If either three-point set was collinear the fit is retried with every row shifted by
        ' one, so points 2, 3 and 4 define the frames; this reads index LinkCount + 1 of both
        ' arrays. If the shifted set is still collinear a message box is shown and the flag stays
        ' True, which steers GaussNewton to the pivoted solver.
        If pointsCollinear Then
            pointsCollinear = False
            For index As Integer = 1 To LinkCount
                nominalPoints(index, 1) = nominal(index + 1).PositionX
                nominalPoints(index, 2) = nominal(index + 1).PositionY
                nominalPoints(index, 3) = nominal(index + 1).PositionZ
                measuredPoints(index, 1) = measured(index + 1).PositionX
                measuredPoints(index, 2) = measured(index + 1).PositionY
                measuredPoints(index, 3) = measured(index + 1).PositionZ
            Next
            FitFrameFromPoints(nominalFrame, nominalPoints)
            FitFrameFromPoints(measuredFrame, measuredPoints)
            If pointsCollinear Then
                MsgBox(StringTable.GetString(534129780), MsgBoxStyle.OkOnly)
            End If
        End If
        ' The result is measuredFrame·inverse(nominalFrame): it maps nominal coordinates to
        ' measured ones, taking nominal point 1 onto measured point 1 and aligning the directions
        ' toward points 2 and 3.
        InvertInPlace(nominalFrame)
        Return ComposePoses(measuredFrame, nominalFrame)
    End Function

    Private Sub RefineSolution(ByRef parameters() As Double, ByRef tolerance As Double)
        ' targets holds the measured positions as x, y, z per point at 3·(i-1)+1 to 3·(i-1)+3,
        ' index 0 unused, the layout EvaluateModel writes; with LinkCount 4 there are 12
        ' measurements for 6 parameters.
        Dim targets(MaxDimension * 3) As Double

        For index As Integer = 1 To LinkCount
            targets(3 * (index - 1) + 1) = JointPoses(index).PositionX
            targets(3 * (index - 1) + 2) = JointPoses(index).PositionY
            targets(3 * (index - 1) + 3) = JointPoses(index).PositionZ
        Next
        Dim parameterCount As Integer = 6
        Dim measurementCount As Integer = 3 * LinkCount
        GaussNewton(parameters, parameterCount, targets, measurementCount, tolerance)
    End Sub

    ''' <summary>
    ''' Returns +1 for zero, so the Householder sigma gets a definite sign even on a zero pivot.
    ''' </summary>
    Private Function SignOf(ByVal value As Double) As Double
        If value < 0.0# Then
            Return -1.0#
        End If
        Return 1.0#
    End Function

    ''' <summary>
    ''' Model for the least-squares fit: parameters 1..6 form a pose, and each nominal point is
    ''' mapped through it with ComposePoses. measurementCount / 3 is Double division converted by
    ''' CInt, so 12 gives 4 points.
    ''' </summary>
    Private Sub EvaluateModel(ByVal parameters() As Double, ByVal parameterCount As Integer, ByRef output() As Double, ByVal measurementCount As Integer)
        Dim frame As Pose
        frame.PositionX = parameters(1)
        frame.PositionY = parameters(2)
        frame.PositionZ = parameters(3)
        frame.AngleX = parameters(4)
        frame.AngleY = parameters(5)
        frame.AngleZ = parameters(6)
        For index As Integer = 1 To CInt(measurementCount / 3)
            Dim point As Pose = ComposePoses(frame, DhParams(index))
            output(3 * (index - 1) + 1) = point.PositionX
            output(3 * (index - 1) + 2) = point.PositionY
            output(3 * (index - 1) + 3) = point.PositionZ
        Next
    End Sub

    ''' <summary>
    ''' Copies indices 1..count; index 0 is left as it is.
    ''' </summary>
    Private Sub CopyVector(ByRef target() As Double, ByVal source() As Double, ByVal count As Integer)
        For index As Integer = 1 To count
            target(index) = source(index)
        Next
    End Sub

    ''' <summary>
    ''' Householder QR with column pivoting on the augmented matrix [A | b], with b kept in column
    ''' cols + 1 so every reflection also transforms the right-hand side; perm records which
    ''' original parameter sits in each column. Needs rows up to MaxDimension·3 and cols below
    ''' MaxDimension to fit in work.
    ''' </summary>
    Private Function SolveLeastSquaresPivoted(ByRef matrix As Double(,), ByRef solution() As Double, ByRef rhs() As Double, ByVal rows As Integer, ByVal cols As Integer, ByVal threshold As Double, ByRef fixedFlags() As Boolean) As Double
        Dim work(,) As Double = New Double(MaxDimension * 3, MaxDimension) {}
        Dim diag(MaxDimension) As Double
        Dim perm(MaxDimension) As Integer
        Dim tiny As Double = 1.0E-20

        For k As Integer = 1 To rows
            For col As Integer = 1 To cols
                work(k, col) = matrix(k, col)
            Next
        Next
        For k As Integer = 1 To rows
            work(k, cols + 1) = rhs(k)
        Next
        For k As Integer = 1 To cols
            perm(k) = k
        Next

        ' Picks the remaining column with the largest squared norm over rows k..rows and swaps it
        ' into place, so larger diagonal entries come first and small ones gather at the end.
        For k As Integer = 1 To cols
            Dim bestCol As Integer = k
            Dim bestNorm As Double = 0.0#
            For col As Integer = k To cols
                Dim colNorm As Double = 0.0#
                For row As Integer = k To rows
                    colNorm += work(row, col) * work(row, col)
                Next
                If colNorm > bestNorm Then
                    bestNorm = colNorm
                    bestCol = col
                End If
            Next
            For row As Integer = 1 To rows
                Dim swap As Double = work(row, bestCol)
                work(row, bestCol) = work(row, k)
                work(row, k) = swap
            Next
            Dim swapIndex As Integer = perm(bestCol)
            perm(bestCol) = perm(k)
            perm(k) = swapIndex
            Dim sumSq As Double = 0.0#
            For row As Integer = k To rows
                sumSq += work(row, k) * work(row, k)
            Next
            ' sigma takes the sign of the pivot so work(k, k) + sigma adds magnitudes instead of
            ' cancelling, and -sigma is the new diagonal entry of R. beta equals half the squared
            ' length of the reflector vector, so the update below is x - v·(v^T x)/beta.
            Dim sigma As Double = Math.Sqrt(sumSq) * SignOf(work(k, k))
            diag(k) = -sigma
            Dim beta As Double = sigma * work(k, k) + sumSq
            ' A column that is zero below row k gives beta near 0 and is left unreflected; its
            ' diagonal entry is then 0, which ends the rank count.
            If Math.Abs(beta) > tiny Then
                Dim invBeta As Double = 1.0# / beta
                work(k, k) = work(k, k) + sigma
                For col As Integer = k + 1 To cols + 1
                    Dim factor As Double = 0.0#
                    For row As Integer = k To rows
                        factor += work(row, col) * work(row, k)
                    Next
                    factor *= invBeta
                    For row As Integer = k To rows
                        work(row, col) = work(row, col) - factor * work(row, k)
                    Next
                Next
            End If
        Next

        ' The rank is the number of leading diagonal entries whose magnitude reaches threshold;
        ' the first smaller one stops the count.
        Dim rank As Integer = 0
        Dim done As Boolean = False
        Do While rank + 1 <= cols And Not done
            If Math.Abs(diag(rank + 1)) >= threshold Then
                rank += 1
            Else
                done = True
            End If
        Loop
        ' Back substitution on the rank-by-rank triangle writes each value to its original
        ' parameter through perm; parameters past the rank get 0 and are flagged fixed. Example: 6
        ' columns with rank 5 leave the last pivoted parameter at 0 with fixedFlags True.
        For k As Integer = rank To 1 Step -1
            solution(perm(k)) = work(k, cols + 1)
            For col As Integer = k + 1 To rank
                solution(perm(k)) = solution(perm(k)) - work(k, col) * solution(perm(col))
            Next
            solution(perm(k)) = solution(perm(k)) / diag(k)
            fixedFlags(perm(k)) = False
        Next
        For k As Integer = rank + 1 To cols
            solution(perm(k)) = 0.0#
            fixedFlags(perm(k)) = True
        Next
        ' The returned value is the norm of the transformed right-hand side below the solved rows,
        ' the residual of the reduced least-squares system.
        Dim residualSum As Double = 0.0#
        For k As Integer = rank + 1 To rows
            residualSum += work(k, cols + 1) * work(k, cols + 1)
        Next
        Return Math.Sqrt(residualSum)
    End Function

    ''' <summary>
    ''' Same Householder QR without pivoting, for a Jacobian taken as full rank: every diagonal
    ''' entry is divided into during back substitution, so a zero one gives Infinity or NaN.
    ''' determinant receives the product of the |diag| values, equal to |det R|.
    ''' </summary>
    Private Function SolveLeastSquares(ByRef matrix As Double(,), ByRef solution() As Double, ByRef rhs() As Double, ByVal rows As Integer, ByVal cols As Integer, ByRef determinant As Double) As Double
        Dim work(,) As Double = New Double(MaxDimension * 3, MaxDimension) {}
        Dim diag(MaxDimension) As Double
        Dim tiny As Double = 1.0E-20

        For k As Integer = 1 To rows
            For col As Integer = 1 To cols
                work(k, col) = matrix(k, col)
            Next
        Next
        For k As Integer = 1 To rows
            work(k, cols + 1) = rhs(k)
        Next

        For k As Integer = 1 To cols
            Dim sumSq As Double = 0.0#
            For row As Integer = k To rows
                sumSq += work(row, k) * work(row, k)
            Next
            Dim sigma As Double = Math.Sqrt(sumSq) * SignOf(work(k, k))
            diag(k) = -sigma
            Dim beta As Double = sigma * work(k, k) + sumSq
            If Math.Abs(beta) > tiny Then
                Dim invBeta As Double = 1.0# / beta
                work(k, k) = work(k, k) + sigma
                For col As Integer = k + 1 To cols + 1
                    Dim factor As Double = 0.0#
                    For row As Integer = k To rows
                        factor += work(row, col) * work(row, k)
                    Next
                    factor *= invBeta
                    For row As Integer = k To rows
                        work(row, col) = work(row, col) - factor * work(row, k)
                    Next
                Next
            End If
        Next

        For k As Integer = cols To 1 Step -1
            solution(k) = work(k, cols + 1)
            For col As Integer = k + 1 To cols
                solution(k) = solution(k) - work(k, col) * solution(col)
            Next
            solution(k) = solution(k) / diag(k)
        Next
        ' GaussNewton passes its threshold variable here, so that variable receives this product;
        ' the pivoted branch sets it to 0.05 again before using it.
        determinant = 1.0#
        For k As Integer = 1 To cols
            determinant = determinant * Math.Abs(diag(k))
        Next
        Dim residualSum As Double = 0.0#
        For k As Integer = cols + 1 To rows
            residualSum += work(k, cols + 1) * work(k, cols + 1)
        Next
        Return Math.Sqrt(residualSum)
    End Function

    ''' <summary>
    ''' Damped Gauss-Newton: each outer pass builds a forward-difference Jacobian, solves J·step ≈
    ''' targets - model in the least-squares sense and backtracks along the step. Parameters change
    ''' only when a trial lowers the residual norm.
    ''' </summary>
    Private Sub GaussNewton(ByRef parameters() As Double, ByRef parameterCount As Integer, ByRef targets() As Double, ByRef measurementCount As Integer, ByRef tolerance As Double)
        Dim jacobian(,) As Double = New Double(MaxDimension * 3, MaxDimension) {}
        Dim trial(MaxDimension) As Double
        Dim perturbed(MaxDimension) As Double
        Dim steps(MaxDimension) As Double
        Dim model(MaxDimension * 3) As Double
        Dim trialModel(MaxDimension * 3) As Double
        Dim trialResidual(MaxDimension * 3) As Double
        Dim perturbedModel(MaxDimension * 3) As Double
        Dim residual(MaxDimension * 3) As Double
        Dim fixedFlags(MaxDimension) As Boolean
        ' Finite-difference step applied to every parameter alike: 0.05 length units for positions
        ' and 0.05 degrees for angles.
        Dim delta As Double = 0.05
        outerIterations = 0
        Dim threshold As Double, solveResidual As Double, residualNorm As Double, stepScale As Double
        Dim trialNorm As Double

        Do
            EvaluateModel(parameters, parameterCount, model, measurementCount)
            For param As Integer = 1 To parameterCount
                CopyVector(perturbed, parameters, parameterCount)
                perturbed(param) = perturbed(param) + delta
                EvaluateModel(perturbed, parameterCount, perturbedModel, measurementCount)
                For meas As Integer = 1 To measurementCount
                    jacobian(meas, param) = (perturbedModel(meas) - model(meas)) / delta
                Next
            Next
            For meas As Integer = 1 To measurementCount
                residual(meas) = targets(meas) - model(meas)
            Next
            ' Collinear points leave the rotation about their line undetermined, so the
            ' rank-revealing solver with threshold 0.05 is used; otherwise plain QR.
            If pointsCollinear Then
                threshold = 0.05
                solveResidual = SolveLeastSquaresPivoted(jacobian, steps, residual, measurementCount, parameterCount, threshold, fixedFlags)
            Else
                solveResidual = SolveLeastSquares(jacobian, steps, residual, measurementCount, parameterCount, threshold)
            End If
            residualNorm = VectorNorm(residual, measurementCount)
            ' Backtracking tries step scales 1, 1/2, 1/4, 1/8, 1/16 and 1/32, stopping at the
            ' first that lowers the residual norm; innerIterations exceeds 5 after the sixth try.
            stepScale = 1.0#
            innerIterations = 0
            Do
                For param As Integer = 1 To parameterCount
                    trial(param) = parameters(param) + stepScale * steps(param)
                Next
                EvaluateModel(trial, parameterCount, trialModel, measurementCount)
                For meas As Integer = 1 To measurementCount
                    trialResidual(meas) = targets(meas) - trialModel(meas)
                Next
                trialNorm = VectorNorm(trialResidual, measurementCount)
                stepScale /= 2.0#
                innerIterations += 1
            Loop Until trialNorm < residualNorm Or innerIterations > 5.0#
            ' With no improving trial outerIterations is set to 5, and the increment below makes
            ' it 6, which ends the outer loop.
            If trialNorm < residualNorm Then
                CopyVector(parameters, trial, parameterCount)
            Else
                outerIterations = 5.0#
            End If
            ' The outer loop ends when the residual norm changes by less than tolerance or after
            ' six passes.
            outerIterations += 1
        Loop Until Math.Abs(residualNorm - trialNorm) < tolerance Or outerIterations > 5.0#
    End Sub

    Private Sub BuildRotationMatrix(ByRef matrix As Double(,), ByVal yaw As Double, ByVal pitch As Double, ByVal roll As Double)
        ' 1-based Rz(yaw)·Ry(pitch)·Rx(roll) from degrees, the matrix MatrixToEulerAngles reads
        ' back; the trig values sit in Object locals, so the products are late-bound Double
        ' arithmetic.
        Dim cosYaw As Object = CosDeg(yaw)
        Dim sinYaw As Object = SinDeg(yaw)

        Dim cosPitch As Object = CosDeg(pitch)
        Dim sinPitch As Object = SinDeg(pitch)

        Dim cosRoll As Object = CosDeg(roll)
        Dim sinRoll As Object = SinDeg(roll)

        'row 1
        matrix(1, 1) = cosYaw * cosPitch
        matrix(1, 2) = -sinYaw * cosRoll + cosYaw * sinPitch * sinRoll
        matrix(1, 3) = sinYaw * sinRoll + cosYaw * sinPitch * cosRoll

        'row 2
        matrix(2, 1) = sinYaw * cosPitch
        matrix(2, 2) = cosYaw * cosRoll + sinYaw * sinPitch * sinRoll
        matrix(2, 3) = -cosYaw * sinRoll + sinYaw * sinPitch * cosRoll

        'row 3
        matrix(3, 1) = -sinPitch
        matrix(3, 2) = cosPitch * sinRoll
        matrix(3, 3) = cosPitch * cosRoll
    End Sub

    Private Sub Transpose3(ByRef matrix As Double(,))
        ' Swaps each entry above the diagonal with its mirror over rows and columns 1..3; for a
        ' rotation matrix the result is its inverse.
        For row As Integer = 1 To 3
            For col As Integer = row + 1 To 3
                Dim swap As Double = matrix(row, col)
                matrix(row, col) = matrix(col, row)
                matrix(col, row) = swap
            Next
        Next
    End Sub

    Private Sub InvertInPlace(ByRef frame As Pose)
        ' Order matters: the matrix is transposed before MatrixToEulerAngles reads the new angles
        ' and before it multiplies -p, and the position fields are read before being overwritten.
        ' Position (1, 0, 0) with AngleX 90 becomes position (0, 1, 0) with AngleX -90.
        Dim rotation(3, 3) As Double
        Dim translation(3) As Double
        Dim rotated(3) As Double

        'get the rotation matrix that represents the position of the origin of the second system in the first one
        BuildRotationMatrix(rotation, frame.AngleX, frame.AngleY, frame.AngleZ)
        'get the adjuncts of this rotation matrix
        Transpose3(rotation)
        'get the relation of the systems with the euler angles and the translation vector from the adjunct matrix
        MatrixToEulerAngles(rotation, frame.AngleX, frame.AngleY, frame.AngleZ)
        'get the translation vector from the adjunct matrix
        translation(1) = -frame.PositionX
        translation(2) = -frame.PositionY
        translation(3) = -frame.PositionZ
        MultiplyMatrixVector(rotation, translation, rotated, 3, 3)
        frame.PositionX = rotated(1)
        frame.PositionY = rotated(2)
        frame.PositionZ = rotated(3)
    End Sub
    ''' <summary>
    ''' Arccosine in degrees, 0 to 180; inputs outside [-1, 1] give NaN.
    ''' </summary>
    Private Function AcosDeg(ByVal value As Double) As Double
        Return System.Math.Acos(value) * 180.0# / Math.PI
    End Function

    Private Sub FitFrameFromPoints(ByRef frame As Pose, ByVal points As Double(,))
        'this sub returns the euler angles and the position between two systems given the set
        'of correspondent points in the two different systems
        Dim axes(4, 4) As Double
        ' Builds an orthonormal frame from points 1..3: X toward point 2, Y in the plane of point
        ' 3 and Z = X × Y, with point 1 as the position. Vectors have LinkCount slots but only
        ' 1..3 are filled, and the extra slots stay zero through every step. Example: (0,0,0),
        ' (2,0,0), (1,3,0) give identity axes, angles 0 and position (0,0,0).
        Dim axisX(LinkCount) As Double
        Dim axisY(LinkCount) As Double
        Dim axisZ(LinkCount) As Double
        Dim secondVector(LinkCount) As Double
        Dim helper(LinkCount) As Double
        Dim projector(LinkCount, LinkCount) As Double

        Dim index As Integer

        For index = 1 To 3
            axisX(index) = points(2, index) - points(1, index)
            secondVector(index) = points(3, index) - points(1, index)
        Next

        Normalize(axisX, LinkCount)
        ' Uses |cos| so points on either side of point 1 count alike. Point 3 equal to point 1
        ' makes the norm 0 and the cosine NaN, which fails the test below and leads to NaN axes;
        ' point 2 equal to point 1 already gives NaN in Normalize.
        Dim cosine As Double = DotProduct(axisX, secondVector, LinkCount) / VectorNorm(secondVector, LinkCount)
        Dim angle As Double = AcosDeg(Math.Abs(cosine))

        Dim col As Integer
        If angle < angleTolerance Then
            pointsCollinear = True
            'find an axis that is not parallel to the first direction
            index = 1
            ' Finds the first coordinate axis whose X-axis component is below 0.6 in magnitude;
            ' one always exists because three components of a unit vector cannot all reach 0.6 (3
            ' × 0.36 > 1). For X = (0, 0, 1) that is axis 1, so Y = X × (1, 0, 0) = (0, 1, 0) and
            ' then Z = (-1, 0, 0).
            Do Until Math.Abs(axisX(index)) < 0.6
                index += 1
            Loop

            For col = 1 To LinkCount
                helper(col) = 0.0#
            Next

            helper(index) = 1.0#

            CrossProduct(axisX, helper, axisY)
        Else
            ' Gram-Schmidt: (I - X·X^T) removes from p3 - p1 its component along X, leaving a Y
            ' direction perpendicular to X in the plane of the three points.
            SetIdentity(projector, LinkCount)

            For index = 1 To 3
                For col = 1 To 3
                    projector(index, col) = projector(index, col) - (axisX(index) * axisX(col))
                Next
            Next

            MultiplyMatrixVector(projector, secondVector, axisY, LinkCount, LinkCount)
        End If

        Normalize(axisY, LinkCount)
        CrossProduct(axisX, axisY, axisZ)

        ' The axes go in as columns, so the matrix maps frame coordinates to the points'
        ' coordinates and its angles are the frame's orientation.
        For index = 1 To 3
            axes(index, 1) = axisX(index)
            axes(index, 2) = axisY(index)
            axes(index, 3) = axisZ(index)
        Next

        'from this euler set of rotation angles get the beta, alpha and gamma angles
        MatrixToEulerAngles(axes, frame.AngleX, frame.AngleY, frame.AngleZ)

        'then get the x, y, z position of the second system
        frame.PositionX = points(1, 1)
        frame.PositionY = points(1, 2)
        frame.PositionZ = points(1, 3)
    End Sub
    Private Function Atan2Deg(ByVal y As Double, ByVal x As Double) As Double
        ' Returns 0 when both arguments are below 1.1e-5 in magnitude, so at pitch ±90
        ' MatrixToEulerAngles sets yaw to 0 and roll takes the combined rotation.
        Dim tolerance As Double = 0.000011

        If (Math.Abs(x) < tolerance And Math.Abs(y) < tolerance) Then
            Return 0.0#
        End If

        Return Math.Atan2(y, x) * 180.0# / Math.PI
    End Function
    Private Function AsinDeg(ByVal value As Double) As Double
        ' Arcsine in degrees as 90 minus the arccosine; 1 gives 90 and 0 gives 0.
        Return 90.0# - AcosDeg(value)
    End Function
    'returns the sin of a value in degree
    Private Function SinDeg(ByVal angle As Double) As Double
        Return Math.Sin(angle * Math.PI / 180.0#)
    End Function
    'returns the cos of a value in degree
    Private Function CosDeg(ByVal angle As Double) As Double
        Return Math.Cos(angle * Math.PI / 180.0#)
    End Function
    Private Sub MatrixToEulerAngles(ByVal matrix As Double(,), ByRef yaw As Double, ByRef pitch As Double, ByRef roll As Double)
        ' 1-based counterpart of ExtractEulerAngles writing three ByRef values: yaw first, then
        ' pitch and roll read after undoing yaw; pitch lands in [-90, 90] because pitchCos equals
        ' |cos pitch|.
        yaw = Atan2Deg(matrix(2, 1), matrix(1, 1))

        Dim sinYaw As Double = SinDeg(yaw), cosYaw As Double = CosDeg(yaw)
        Dim pitchSin As Double = -matrix(3, 1)
        Dim pitchCos As Double = cosYaw * matrix(1, 1) + sinYaw * matrix(2, 1)

        pitch = Atan2Deg(pitchSin, pitchCos)

        ' For any yaw-pitch-roll matrix these combinations reduce to sin roll and cos roll,
        ' whatever the yaw.
        Dim rollSin As Double = sinYaw * matrix(1, 3) - cosYaw * matrix(2, 3)
        Dim rollCos As Double = -sinYaw * matrix(1, 2) + cosYaw * matrix(2, 2)

        roll = Atan2Deg(rollSin, rollCos)
    End Sub
    Private Sub MultiplyMatrixVector(ByRef matrix As Double(,), ByRef vector() As Double, ByRef result() As Double, ByVal rows As Integer, ByVal cols As Integer)
        ' 1-based rows-by-cols product; result must not be the same array as vector, since
        ' finished rows overwrite entries that later rows still read.
        For row As Integer = 1 To rows
            Dim sum As Double = 0.0#
            For col As Integer = 1 To cols
                sum += matrix(row, col) * vector(col)
            Next
            result(row) = sum
        Next
    End Sub
    Private Sub SetIdentity(ByRef matrix(,) As Double, ByVal size As Integer)
        ' Sets the 1-based size-by-size block to identity; row and column 0 are not touched.
        For row As Integer = 1 To size
            For col As Integer = 1 To size
                If row = col Then
                    matrix(row, col) = 1.0#
                Else
                    matrix(row, col) = 0.0#
                End If
            Next
        Next
    End Sub
    Private Sub CrossProduct(ByVal a() As Double, ByVal b() As Double, ByRef result() As Double)
        ' 1-based components 1..3; result must be a separate array from a and b, because arrays
        ' pass by reference even ByVal and result(1) is written before a(1) and b(1) are read
        ' again.
        result(1) = a(2) * b(3) - a(3) * b(2)
        result(2) = a(3) * b(1) - a(1) * b(3)
        result(3) = a(1) * b(2) - a(2) * b(1)
    End Sub
    Private Sub Normalize(ByRef vector() As Double, ByVal count As Integer)
        ' Divides each of entries 1..count by the norm; a zero vector yields 0/0 = NaN in every
        ' entry.
        Dim norm As Double = VectorNorm(vector, count)

        For index As Integer = 1 To count
            vector(index) = vector(index) / norm
        Next
    End Sub
    Private Function VectorNorm(ByVal vector() As Double, ByVal count As Integer)
        ' No return type is declared, so it returns Object holding a Double and callers rely on
        ' implicit conversion; only indices 1..count are summed.
        Return Math.Sqrt(DotProduct(vector, vector, count))
    End Function
    Private Function DotProduct(ByVal a() As Double, ByVal b() As Double, ByVal count As Integer)
        ' Sums a(i)·b(i) for i = 1..count, skipping index 0; also declared without a return type,
        ' so the Double comes back boxed as Object.
        Dim sum As Double = 0.0#

        For index As Integer = 1 To count
            sum += a(index) * b(index)
        Next

        Return sum
    End Function

    Public Function EulerToQuaternionPose(ByVal source As Pose) As Pose
        Dim cosRoll As Double = CosDeg(source.AngleZ / 2.0#)
        Dim sinRoll As Double = SinDeg(source.AngleZ / 2.0#)
        Dim cosPitch As Double = CosDeg(source.AngleY / 2.0#)
        Dim sinPitch As Double = SinDeg(source.AngleY / 2.0#)
        Dim cosYaw As Double = CosDeg(source.AngleX / 2.0#)
        Dim yawFactor As Double = CosDeg(source.AngleX / 2.0#)
        Dim cc As Double = cosRoll * cosPitch
        Dim ss As Double = sinRoll * sinPitch

        'now the components of the quaternion what wouldn't be possible to normalise because of the
        'factor 2 introduced with the derivation.
        Dim qw As Double = cc * cosYaw - ss * yawFactor
        Dim qx As Double = cc * yawFactor + ss * cosYaw
        Dim qy As Double = sinRoll * cosPitch * cosYaw + cosRoll * sinPitch * yawFactor
        Dim qz As Double = cosRoll * sinPitch * cosYaw - sinRoll * cosPitch * yawFactor

        'To calculate final angles
        '1. calculate the divider
        Dim divider As Double = 2.0# * AcosDeg(qw)
        '2. normalise quaternion components
        Dim norm As Double = qx * qx + qy * qy + qz * qz

        norm = Math.Sqrt(norm)

        qx /= norm
        qy /= norm
        qz /= norm

        '3. calculate the angles from the component of the quaternions
        qx = RadToDeg(qx)
        qy = RadToDeg(qy)
        qz = RadToDeg(qz)

        Dim result As Pose
        Return result
    End Function

End Module
