''' <summary>
''' A page of a ControlHost. AllowEdit enables Back, AllowEmpty enables Next, AllowCut shows Next,
''' AllowPaste enables Cancel and ShowLabel shows it; a Highlighted page is a finish page.
''' </summary>
Friend Class CommitLabel
    Inherits Panel

    Private _allowEdit As Boolean = True
    Private _allowEmpty As Boolean = True
    Private _allowCut As Boolean = True
    Private _allowPaste As Boolean = True
    Private _showLabel As Boolean = True
    Private _highlighted As Boolean

    ' Raised by Next or Finish while the page is shown; Cancel keeps the wizard on the page.
    Public Event LinkActivated As EventHandler(Of CancelableEventArgs)

    Public Property Owner As CommitLabel
    Public Property LinkText As String

    Public Property ControlSize As Size
        Get
            Return Size
        End Get
        Set(ByVal value As Size)
            Size = value
        End Set
    End Property

    Public Property AllowEdit As Boolean
        Get
            Return _allowEdit
        End Get
        Set(ByVal value As Boolean)
            _allowEdit = value
            UpdateHost()
        End Set
    End Property

    Public Property AllowEmpty As Boolean
        Get
            Return _allowEmpty
        End Get
        Set(ByVal value As Boolean)
            _allowEmpty = value
            UpdateHost()
        End Set
    End Property

    Public Property AllowCut As Boolean
        Get
            Return _allowCut
        End Get
        Set(ByVal value As Boolean)
            _allowCut = value
            UpdateHost()
        End Set
    End Property

    Public Property AllowPaste As Boolean
        Get
            Return _allowPaste
        End Get
        Set(ByVal value As Boolean)
            _allowPaste = value
            UpdateHost()
        End Set
    End Property

    Public Property ShowLabel As Boolean
        Get
            Return _showLabel
        End Get
        Set(ByVal value As Boolean)
            _showLabel = value
            UpdateHost()
        End Set
    End Property

    Public Property Highlighted As Boolean
        Get
            Return _highlighted
        End Get
        Set(ByVal value As Boolean)
            _highlighted = value
            UpdateHost()
        End Set
    End Property

    Friend Sub OnLinkActivated(ByVal e As CancelableEventArgs)
        RaiseEvent LinkActivated(Me, e)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        UpdateHost()
    End Sub

    ' The page sits in the host's content area; the host redraws its buttons for the shown page.
    Private Sub UpdateHost()
        If Parent IsNot Nothing AndAlso TypeOf Parent.Parent Is ControlHost Then CType(Parent.Parent, ControlHost).UpdateButtons()
    End Sub

End Class

Friend Class CancelableEventArgs
    Inherits System.ComponentModel.CancelEventArgs
End Class
