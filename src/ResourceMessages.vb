' Looks up message strings by numeric MessageId from a resource set in this assembly whose base
' name comes from the string table. The id becomes the resource key as its invariant-culture
' decimal text. The formatted variant passes the found text to String.Format with the given
' arguments.
#Region "*** T:ResourceMessages ***"
Partial Friend Module ResourceMessages

#Region "Fields"

    Private _messages As New MessageTable(StringTable.GetString(534132239))

#End Region

#Region "Public Methods"

    Public Function GetString(ByVal id As MessageId) As String
        Return _messages.GetMessage(CUInt(id))
    End Function

    Public Function GetFormattedString(ByVal id As MessageId, ByVal args As String()) As String
        Return _messages.GetMessage(CUInt(id), args)
    End Function

#End Region

#Region "Types"

    ''' <summary>
    ''' The messages of a resource of this program, looked up by the id's decimal text.
    ''' </summary>
    Public NotInheritable Class MessageTable
        Private ReadOnly _resources As Resources.ResourceManager

        Public Sub New(ByVal resourceName As String)
            _resources = New Resources.ResourceManager(resourceName, GetType(MessageTable).Assembly)
        End Sub

        Public Function GetMessage(ByVal id As UInteger) As String
            ' For example, id 0, which is MessageId.None, looks up the key "0".
            Return _resources.GetString(id.ToString(Globalization.CultureInfo.InvariantCulture))
        End Function

        Public Function GetMessage(ByVal id As UInteger, ByVal args As String()) As String
            Return String.Format(GetMessage(id), args)
        End Function
    End Class

    Public Enum MessageId As UInteger
        None
    End Enum

#End Region

End Module
#End Region
