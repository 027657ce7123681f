' Stand-in for the licence dongle's device API (a native library for a USB key that these machines
' lack). It answers as a machine with no dongle plugged in: every call returns a non-zero status
' (0 would be OK) and writes nothing.
Friend NotInheritable Class NativeMethods

    Private Const NoDongle As Integer = 1

    ' Login with a 12-word header.
    Public Shared Function qx(ByVal header() As UInteger) As Integer
        Return NoDongle
    End Function

    ' Device serial number.
    Public Shared Function qx(ByVal handle As UInteger, ByRef serial As UInteger) As Integer
        Return NoDongle
    End Function

    ' Read one word (the info header when it is the first of an array).
    Public Shared Function qx(ByVal handle As UInteger, ByVal offset As UInteger, ByRef value As UInteger) As Integer
        Return NoDongle
    End Function

    ' Read count words into the array starting at data.
    Public Shared Function qx(ByVal handle As UInteger, ByVal offset As UInteger, ByVal count As UInteger, ByRef data As UInteger) As Integer
        Return NoDongle
    End Function

    ' One word at offset.
    Public Shared Function qy(ByVal handle As UInteger, ByVal offset As UInteger, ByRef value As UInteger) As Integer
        Return NoDongle
    End Function

    ' Write count words from the array starting at data.
    Public Shared Function qy(ByVal handle As UInteger, ByVal offset As UInteger, ByVal count As UInteger, ByRef data As UInteger) As Integer
        Return NoDongle
    End Function
End Class
