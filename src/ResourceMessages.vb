#Region "*** T:ResourceMessages ***"
Partial Friend Module ResourceMessages

#Region "Fields"

    Private _messages As New MessageTable(StringTable.GetString(534132239))

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' The id is converted to UInteger for lookup. GetFormattedString also passes args on to the
    ''' table.
    ''' </summary>
    Public Function GetString(ByVal id As MessageId) As String
        Return _messages.GetMessage(CUInt(id))
    End Function

    Public Function GetFormattedString(ByVal id As MessageId, ByVal args As String()) As String
        Return _messages.GetMessage(CUInt(id), args)
    End Function

#End Region

End Module
#End Region
