Imports System.Windows.Forms.VisualStyles

Friend NotInheritable Class ThemedPanel
    Inherits TableLayoutPanel

    ''' <summary>
    ''' Nothing when visual styles are unsupported, the element isn't defined or the named element
    ''' fails to load; OnPaint then clears to BackColor.
    ''' </summary>
    Private renderer As VisualStyleRenderer
    ''' <summary>
    ''' Read only when the handle is created, so it must be set before that to hook the form's
    ''' activation events.
    ''' </summary>
    Private eventsEnabled As Boolean
    ''' <summary>
    ''' Honored only outside the designer while theming is on, where it takes precedence over the
    ''' renderer.
    ''' </summary>
    Private blackBackground As Boolean

    Public Sub New()
        MyBase.New()
        Me.ApplyElement(VisualStyleElement.Window.Dialog.Normal)
    End Sub

    Public Sub ApplyElement(ByVal element As VisualStyleElement)
        If (VisualStyleRenderer.IsSupported = True) Then
            ' Checking IsElementDefined avoids the exception the VisualStyleRenderer constructor
            ' throws for an element the current theme lacks.
            If (VisualStyleRenderer.IsElementDefined(element) = True) Then
                Me.renderer = New VisualStyleRenderer(element)
                Return
            End If
        End If
        Me.renderer = Nothing
    End Sub

    Public Sub ApplyNamedElement(ByVal className As String, ByVal part As Integer, ByVal state As Integer)
        If (VisualStyleRenderer.IsSupported = True) Then
            ' A class, part or state the theme doesn't define makes the constructor throw. That
            ' exception is swallowed and the renderer is cleared.
            Try
                Me.renderer = New VisualStyleRenderer(className, part, state)
                Return
            Catch
            End Try
        End If
        Me.renderer = Nothing
    End Sub

    Public Function GetEventsEnabled() As Boolean
        Return Me.eventsEnabled
    End Function

    Public Sub SetEventsEnabled(ByVal value As Boolean)
        Me.eventsEnabled = value
    End Sub

    Public Function GetBlackBackground() As Boolean
        Return Me.blackBackground
    End Function

    Public Sub SetBlackBackground(ByVal value As Boolean)
        Me.blackBackground = value
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        ' Hooking here needs the panel already inside a form; otherwise FindForm returns Nothing
        ' and activation changes are never tracked.
        Me.HookFormEvents()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If ((DesignModeCheck.IsInDesignMode(Me) = False) AndAlso Me.GetBlackBackground() = True AndAlso ThemeSupport.IsThemed() = True) Then
            Try
                e.Graphics.Clear(Color.Black)
            Catch
            End Try
        ElseIf ((DesignModeCheck.IsInDesignMode(Me) = True) OrElse (Me.renderer Is Nothing)) Then
            Try
                e.Graphics.Clear(MyBase.BackColor)
            Catch
            End Try
        Else
            Me.renderer.DrawBackground(e.Graphics, MyBase.ClientRectangle, e.ClipRectangle)
        End If
        ' The base call comes after the background so Paint handlers draw on top of it.
        MyBase.OnPaint(e)
    End Sub

    Private Sub HookFormEvents()
        Dim parentForm As System.Windows.Forms.Form = MyBase.FindForm()
        If ((parentForm IsNot Nothing) AndAlso Me.GetEventsEnabled()) Then
            ' A recreated handle hooks the form again, so the earlier hooks go first.
            RemoveHandler parentForm.Activated, AddressOf Me.OnFormActivated
            RemoveHandler parentForm.Deactivate, AddressOf Me.OnFormDeactivate
            AddHandler parentForm.Activated, AddressOf Me.OnFormActivated
            AddHandler parentForm.Deactivate, AddressOf Me.OnFormDeactivate
        End If
    End Sub

    Private Sub OnFormActivated(ByVal sender As Object, ByVal e As EventArgs)
        ' Raises GotFocus on activation, then switches the renderer to state 1 while keeping its
        ' class and part. Refresh repaints at once rather than waiting for an invalidation.
        Me.OnGotFocus(e)
        If (Me.renderer IsNot Nothing) Then
            Me.renderer.SetParameters(Me.renderer.Class, Me.renderer.Part, 1)
        End If
        Me.Refresh()
    End Sub

    Private Sub OnFormDeactivate(ByVal sender As Object, ByVal e As EventArgs)
        ' Mirrors activation with LostFocus and state 2.
        Me.OnLostFocus(e)
        If (Me.renderer IsNot Nothing) Then
            Me.renderer.SetParameters(Me.renderer.Class, Me.renderer.Part, 2)
        End If
        Me.Refresh()
    End Sub

End Class
