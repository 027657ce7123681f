''' <summary>
''' Stand-in for the program's table of hidden strings, whose data is not in the sources.
''' Every call returns the id's own decimal text and nothing else: no decoding, no guessed texts.
''' </summary>
Friend NotInheritable Class StringTable

    Public Shared Function GetString(ByVal id As Integer) As String
        Return id.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Shared Function abr(ByVal id As Integer) As String
        Return GetString(id)
    End Function

End Class
