<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class KinematicsTests
    <Fact>
    Public Sub Trivial()
        Assert.Equal("12", StringTable.GetString(12))
    End Sub
End Class
