Friend NotInheritable Class ImageResources

    ''' <summary>
    ''' Reads an image embedded beside the given type. A name the assembly does not hold gives
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetResource(ByVal type As Type, ByVal name As String) As Object
        Dim stream As IO.Stream = type.Assembly.GetManifestResourceStream(type, name)
        If (stream Is Nothing) Then Return Nothing
        Return Image.FromStream(stream)
    End Function

End Class
