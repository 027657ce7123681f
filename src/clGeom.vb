Friend NotInheritable Class clGeom
    ' The prefix that lets netC & "8 hex digits" convert with CUInt.
    Public Const netC As String = "&H"
    ' The licence's secret salt is not in the sources. This placeholder holds no value, so it can
    ' act as no key; with no dongle nothing reaches it.
    Public Shared ReadOnly netB As String = Nothing
End Class
