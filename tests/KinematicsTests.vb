<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class KinematicsTests

    Private Shared ReadOnly Frame As New Kinematics.Pose With {.PositionX = 1200, .PositionY = -350, .PositionZ = 640, .AngleX = 30, .AngleY = -12, .AngleZ = 7}

    ' Reference points, the robot points that the frame makes of them, and the fit between them.
    Private Shared Function Fit(noise As Double) As Kinematics.Pose
        Dim random As New Random(7)
        Kinematics.LinkCount = 6
        For i As Integer = 1 To Kinematics.LinkCount
            Dim reference As New Kinematics.Pose With {.PositionX = random.Next(-800, 800), .PositionY = random.Next(-800, 800), .PositionZ = random.Next(0, 900)}
            Dim robot As Kinematics.Pose = Kinematics.ComposePoses(Frame, reference)
            robot.PositionX += noise * (random.NextDouble() * 2 - 1)
            robot.PositionY += noise * (random.NextDouble() * 2 - 1)
            robot.PositionZ += noise * (random.NextDouble() * 2 - 1)
            Kinematics.DhParams(i) = reference
            Kinematics.JointPoses(i) = robot
        Next
        Return Kinematics.SolveInverseKinematics()
    End Function

    <Fact>
    Public Sub FitGivesBackTheFrameThatMovedThePoints()
        Dim result As Kinematics.Pose = Fit(0)
        Assert.Equal(Frame.PositionX, result.PositionX, 3)
        Assert.Equal(Frame.PositionY, result.PositionY, 3)
        Assert.Equal(Frame.PositionZ, result.PositionZ, 3)
        Assert.Equal(Frame.AngleX, result.AngleX, 3)
        Assert.Equal(Frame.AngleY, result.AngleY, 3)
        Assert.Equal(Frame.AngleZ, result.AngleZ, 3)
        Assert.True(Kinematics.MaxPositionError < 0.001)
    End Sub

    <Fact>
    Public Sub RefinementLowersTheErrorOfNoisyPoints()
        Fit(0.5)
        ' Each point is off by at most 0.5 on each axis. The rough three-point frame leaves 0.83 on
        ' these points; the refined fit through all six, 0.48.
        Assert.True(Kinematics.MaxPositionError < 0.6, "max error " & Kinematics.MaxPositionError)
    End Sub

End Class
