' Wraps device contexts, memory device contexts and selected GDI objects in SafeHandle types so
' that Using blocks release them, and builds on them extension methods that draw visual-style
' content through uxtheme. DrawWithBuffer is the shared path. It takes the target's native device
' context, creates a compatible memory context with a bitmap section of the bounds' size selected
' into it, lets a callback draw there at the origin, then copies the result to the bounds on the
' target. Nested Using blocks dispose in reverse order: the bitmap is deselected and deleted
' first, then the memory context is deleted, and the target's device context is released last. The
' private argument classes carry each call's parameters into that callback.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles

#Region "*** T:SelectedObjectHandle ***"
''' <summary>
''' Wraps a GDI object selected into a device context. Disposing it selects the context's previous
''' object back and then deletes this one, since GDI refuses to delete an object that is still
''' selected. A zero hObject leaves the handle zero, so nothing is deleted. The context must outlive
''' the wrapper.
''' </summary>
Friend NotInheritable Class SelectedObjectHandle
    Inherits SafeHandle

#Region "Fields"

    ''' <summary>
    ''' The context the object was selected into, used again at release to restore the previous
    ''' object.
    ''' </summary>
    Private ReadOnly m_hdc As IntPtr
    ''' <summary>
    ''' Whatever SelectObject returned. It is zero when the selection failed, and in that case
    ''' nothing is restored at release.
    ''' </summary>
    Private ReadOnly m_previousObject As IntPtr

#End Region

#Region "Constructor & Destructor"

    Public Sub New(ByVal hdc As IntPtr, ByVal hObject As IntPtr)
        MyBase.New(IntPtr.Zero, True)
        Me.m_hdc = hdc
        ' Selection happens in the constructor, so the object stays selected in the context for
        ' the wrapper's whole lifetime.
        Me.m_previousObject = GdiNativeMethods.SelectObject(hdc, hObject)
        ' The wrapper takes ownership only after selecting, and the handle is set even if the
        ' selection failed.
        MyBase.SetHandle(hObject)
    End Sub

#End Region

#Region "Public Properties"

    Public Overrides ReadOnly Property IsInvalid() As Boolean
        Get
            Return Me.handle = IntPtr.Zero
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Lets the wrapper be passed wherever an IntPtr is expected, as DrawWithBuffer does. The
    ''' wrapper still owns and releases the returned value.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal o As SelectedObjectHandle) As IntPtr
        Return o.DangerousGetHandle()
    End Operator

#End Region

#Region "Protected Methods"

    Protected Overrides Function ReleaseHandle() As Boolean
        If Not Me.IsInvalid Then
            If Me.m_previousObject <> IntPtr.Zero Then
                GdiNativeMethods.SelectObject(Me.m_hdc, Me.m_previousObject)
            End If
            GdiNativeMethods.DeleteObject(Me.handle)
        End If
        Return True
    End Function

#End Region

End Class
#End Region

#Region "*** T:MemoryDeviceContextHandle ***"
''' <summary>
''' Owns a memory device context created compatible with a given one. A failed creation leaves the
''' handle zero, which IsInvalid reports.
''' </summary>
Friend NotInheritable Class MemoryDeviceContextHandle
    Inherits SafeHandle

#Region "Constructor & Destructor"

    Public Sub New(ByVal hdc As IntPtr)
        MyBase.New(IntPtr.Zero, True)
        MyBase.SetHandle(GdiNativeMethods.CreateCompatibleDC(hdc))
    End Sub

#End Region

#Region "Public Properties"

    Public Overrides ReadOnly Property IsInvalid() As Boolean
        Get
            Return Me.handle = IntPtr.Zero
        End Get
    End Property

#End Region

#Region "Public Methods"

    Public Shared Widening Operator CType(ByVal o As MemoryDeviceContextHandle) As IntPtr
        Return o.DangerousGetHandle()
    End Operator

#End Region

#Region "Protected Methods"

    Protected Overrides Function ReleaseHandle() As Boolean
        If Not Me.IsInvalid Then
            ' Uses DeleteDC rather than ReleaseDC because this context was created, not obtained
            ' from a window.
            GdiNativeMethods.DeleteDC(Me.handle)
        End If

        Return True
    End Function

#End Region

End Class
#End Region

#Region "*** T:DeviceContextHandle ***"
''' <summary>
''' Borrows the native handle of a managed IDeviceContext, such as a Graphics, for the wrapper's
''' lifetime and hands it back on release. A Nothing context leaves the handle zero and nothing to
''' release.
''' </summary>
Friend NotInheritable Class DeviceContextHandle
    Inherits SafeHandle

#Region "Fields"

    ''' <summary>
    ''' Kept so that ReleaseHandle calls ReleaseHdc on the same object that supplied the handle.
    ''' </summary>
    Private m_deviceContext As System.Drawing.IDeviceContext
#End Region

#Region "Constructor & Destructor"

    Public Sub New(ByVal deviceContext As System.Drawing.IDeviceContext)
        MyBase.New(IntPtr.Zero, True)

        If deviceContext IsNot Nothing Then
            Me.m_deviceContext = deviceContext
            ' While the handle is out, the managed context cannot be used for managed drawing; the
            ' Using blocks in this module keep that span short.
            MyBase.SetHandle(Me.m_deviceContext.GetHdc())
        End If
    End Sub

#End Region

#Region "Public Properties"

    Public Overrides ReadOnly Property IsInvalid() As Boolean
        Get
            Return Me.handle = IntPtr.Zero
        End Get
    End Property

#End Region

#Region "Public Methods"

    Public Shared Widening Operator CType(ByVal o As DeviceContextHandle) As IntPtr
        Return o.DangerousGetHandle()
    End Operator

#End Region

#Region "Protected Methods"

    Protected Overrides Function ReleaseHandle() As Boolean
        If Me.m_deviceContext IsNot Nothing Then
            ' Pairs with the GetHdc in the constructor; without it the managed context stays
            ' unusable for drawing.
            Me.m_deviceContext.ReleaseHdc()
        End If

        Return True
    End Function

#End Region

End Class
#End Region

#Region "*** T:PixelSize ***"
''' <summary>
''' A plain width and height pair in pixels; ToSize copies both fields into a System.Drawing.Size.
''' </summary>
Friend Structure PixelSize

#Region "Fields"

    Public Width As Integer
    Public Height As Integer

#End Region

#Region "Public Methods"

    Public Function ToSize() As System.Drawing.Size
        Return New System.Drawing.Size(Width, Height)
    End Function

#End Region

End Structure
#End Region

#Region "*** T:VisualStyleRendererExtensions ***"
Partial Friend Module VisualStyleRendererExtensions

#Region "Private methods"

    ''' <summary>
    ''' The native functions below take the theme handle, part and state straight from a
    ''' VisualStyleRenderer, and rectangles pass by reference as IntRect.
    ''' </summary>
    <DllImport("uxtheme", EntryPoint:="DrawThemeBackground")> _
    Private Function DrawThemeBackground(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal partId As Integer, ByVal stateId As Integer, ByRef bounds As IntRect, ByRef clipBounds As IntRect) As Integer
    End Function

    <DllImport("uxtheme", EntryPoint:="DrawThemeIcon")> _
    Private Function DrawThemeIcon(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal partId As Integer, ByVal stateId As Integer, ByRef bounds As IntRect, ByVal hImageList As IntPtr, ByVal imageIndex As Integer) As Integer
    End Function

    <DllImport("uxtheme", EntryPoint:="DrawThemeTextEx", CharSet:=CharSet.Unicode)> _
    Private Function DrawThemeTextEx(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal partId As Integer, ByVal stateId As Integer, ByVal text As String, ByVal charCount As Integer, ByVal flags As Integer, ByRef bounds As IntRect, ByRef options As TextDrawOptions) As Integer
    End Function

    ''' <summary>
    ''' PreserveSig False turns a failing HRESULT into an exception instead of a return value, so
    ''' callers of GetMargins see errors as exceptions.
    ''' </summary>
    <DllImport("uxtheme", EntryPoint:="GetThemeMargins", ExactSpelling:=True, PreserveSig:=False)> _
    Private Sub GetThemeMargins(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal partId As Integer, ByVal stateId As Integer, ByVal propertyId As Integer, ByVal bounds As IntPtr, <Out()> ByRef margins As IntRect)
    End Sub

    ''' <summary>
    ''' Also declared with PreserveSig False, so a failing HRESULT arrives as an exception that
    ''' SetNonClientAttribute rethrows.
    ''' </summary>
    <DllImport("uxtheme", EntryPoint:="SetWindowThemeAttribute", ExactSpelling:=True, PreserveSig:=False)> _
    Private Sub SetWindowThemeAttribute(ByVal hwnd As IntPtr, ByVal attributeType As WindowThemeAttributeType, ByRef attributes As WindowThemeAttributeData, ByVal size As Integer)
    End Sub

    Private Sub DrawWithBuffer(ByVal renderer As VisualStyleRenderer, ByVal deviceContext As System.Drawing.IDeviceContext, ByVal bounds As System.Drawing.Rectangle, ByVal callback As DrawCallback)
        Using dc As New DeviceContextHandle(deviceContext)
            Using memoryDc As New MemoryDeviceContextHandle(dc)
                ' The buffer bitmap matches the size of bounds, with the height passed negated.
                Dim bitmapInfo As New Extent(bounds.Width, -bounds.Height)
                ' Selecting the new section into the memory context through SelectedObjectHandle
                ' ensures it is deselected before it is deleted.
                Using bitmap As New SelectedObjectHandle(memoryDc, GdiNativeMethods.CreateDIBSection(dc, bitmapInfo, 0UI, 0, IntPtr.Zero, 0UI))
                    ' The callback draws relative to the buffer's own origin, not to
                    ' bounds.Location.
                    callback.Invoke(memoryDc)
                    ' Copies the whole buffer to bounds.Left and bounds.Top on the target; this is
                    ' the only step where the caller's position matters.
                    GdiNativeMethods.BitBlt(dc, bounds.Left, bounds.Top, bounds.Width, bounds.Height, memoryDc, 0, 0, 13369376UI)
                End Using
            End Using
        End Using
    End Sub

#End Region

#Region "Public extension methods"

    <Extension()> _
    Public Sub DrawBackground(ByVal renderer As VisualStyleRenderer, ByVal deviceContext As System.Drawing.IDeviceContext, ByVal bounds As System.Drawing.Rectangle, ByVal clipBounds As System.Drawing.Rectangle)
        Dim args As New DrawBackgroundArgs()
        args.Renderer = renderer
        args.Bounds = bounds
        args.ClipBounds = clipBounds

        ' Only bounds decide the buffer size; the clip rectangle reaches the callback through
        ' args.
        DrawWithBuffer(args.Renderer, deviceContext, args.Bounds, New DrawCallback(AddressOf args.Draw))
    End Sub

    <Extension()> _
    Public Sub DrawImageListIcon(ByVal renderer As VisualStyleRenderer, ByVal graphics As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal imageList As System.Windows.Forms.ImageList, ByVal imageIndex As Integer)
        Dim args As New DrawImageListArgs()
        args.Renderer = renderer
        args.Bounds = bounds
        args.ImageList = imageList
        args.ImageIndex = imageIndex

        DrawWithBuffer(args.Renderer, graphics, args.Bounds, New DrawCallback(AddressOf args.Draw))
    End Sub

    <Extension()> _
    Public Sub DrawImage(ByVal renderer As VisualStyleRenderer, ByVal graphics As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal image As System.Drawing.Image)
        Dim args As New DrawImageArgs()
        args.Bounds = bounds
        args.Image = image

        DrawWithBuffer(renderer, graphics, args.Bounds, New DrawCallback(AddressOf args.Draw))
    End Sub

    <Extension()> _
    Public Sub DrawText(ByVal renderer As VisualStyleRenderer, ByVal deviceContext As System.Drawing.IDeviceContext, ByVal bounds As System.Drawing.Rectangle, ByVal [text] As String, ByVal font As System.Drawing.Font, ByVal color As System.Drawing.Color, ByVal flags As System.Windows.Forms.TextFormatFlags)
        Dim args As New DrawTextArgs()
        args.Renderer = renderer
        args.Bounds = bounds
        args.Text = [text]
        args.Font = font
        args.Color = color
        args.Flags = flags

        DrawWithBuffer(args.Renderer, deviceContext, args.Bounds, New DrawCallback(AddressOf args.Draw))
    End Sub

    ''' <summary>
    ''' Draws straight into the target's device context without the buffer. Because bounds is ByRef,
    ''' the rectangle the native call leaves in nativeBounds is copied back, so the caller sees any
    ''' change the flags produce.
    ''' </summary>
    <Extension()> _
    Public Sub DrawTextWithBounds(ByVal renderer As VisualStyleRenderer, ByVal deviceContext As System.Drawing.IDeviceContext, ByRef bounds As System.Drawing.Rectangle, ByVal [text] As String, ByVal flags As System.Windows.Forms.TextFormatFlags, ByVal options As TextDrawOptions)
        Dim nativeBounds As New IntRect(bounds)
        Using dc As New DeviceContextHandle(deviceContext)
            ' The whole string length is passed as the character count; a Nothing text throws on
            ' Length before anything is drawn.
            DrawThemeTextEx(renderer.Handle, dc, renderer.Part, renderer.State, [text], [text].Length, CInt(flags), nativeBounds, options)
        End Using

        bounds = nativeBounds.ToRectangle()
    End Sub

    <Extension()> _
    Public Function GetMargins(ByVal renderer As VisualStyleRenderer, ByVal deviceContext As System.Drawing.IDeviceContext, ByVal marginProperty As MarginProperty) As System.Windows.Forms.Padding
        Dim margins As IntRect
        Using dc As New DeviceContextHandle(deviceContext)
            ' IntPtr.Zero passes no bounding rectangle to the native call.
            GetThemeMargins(renderer.Handle, dc, renderer.Part, renderer.State, CInt(marginProperty), IntPtr.Zero, margins)
        End Using

        Return New System.Windows.Forms.Padding(margins.Left, margins.Top, margins.Right, margins.Bottom)
    End Function

    <Extension()> _
    Public Sub SetNonClientAttribute(ByVal window As System.Windows.Forms.IWin32Window, ByVal options As WindowThemeNonClientOptions, ByVal validBits As Boolean)
        ' The attribute field names the flags being addressed, and the value says which of them
        ' are switched on. For example, options A Or B with validBits False gives mask A Or B and
        ' value 0, clearing both; with validBits True both are set.
        Dim attributes As New WindowThemeAttributeData()
        attributes.Attribute = options
        attributes.Value = (If(validBits, CUInt(options), CUInt(0)))

        Try
            SetWindowThemeAttribute(window.Handle, WindowThemeAttributeType.NonClient, attributes, Marshal.SizeOf(attributes))
        Catch ex As EntryPointNotFoundException
        Catch
            Throw
        End Try
    End Sub

#End Region

#Region "Public structures"

    ''' <summary>
    ''' Passed by reference to DrawThemeTextEx, so the field order defines the native layout and the
    ''' fields must not be reordered.
    ''' </summary>
    Public Structure TextDrawOptions
        Private size As Integer
        Private flags As TextDrawFlags
        Private textColor As Integer
        Private borderColor As Integer
        Private shadowColor As Integer
        Private shadowType As TextShadowType
        Private shadowOffset As IntPoint
        Private borderSize As Integer
        Private fontPropertyId As Integer
        Private colorPropertyId As Integer
        Private stateId As Integer
        Private applyOverlay As Boolean
        Private glowSize As Integer
        Private drawTextCallback As Integer
        Private lParam As IntPtr

        Public Sub New(ByVal initialize As Boolean)
            ' The argument is not read; the constructor exists to store the marshalled size in the
            ' size field, which the native text call expects. A default instance leaves size at
            ' zero.
            Me.size = Marshal.SizeOf(GetType(TextDrawOptions))
        End Sub
    End Structure

#End Region

#Region "Private classes"

    Partial Private NotInheritable Class DrawBackgroundArgs
        Public Renderer As VisualStyleRenderer
        Public Bounds As System.Drawing.Rectangle
        Public ClipBounds As System.Drawing.Rectangle
    End Class

    Partial Private NotInheritable Class DrawImageListArgs
        Public Renderer As VisualStyleRenderer
        Public Bounds As System.Drawing.Rectangle
        Public ImageList As System.Windows.Forms.ImageList
        Public ImageIndex As Integer
    End Class

    Partial Private NotInheritable Class DrawImageArgs
        Public Bounds As System.Drawing.Rectangle
        Public Image As System.Drawing.Image
    End Class

    Partial Private NotInheritable Class DrawTextArgs
        Public Renderer As VisualStyleRenderer
        Public Bounds As System.Drawing.Rectangle
        Public Text As String
        Public Font As System.Drawing.Font
        Public Color As System.Drawing.Color
        Public Flags As System.Windows.Forms.TextFormatFlags
    End Class

    ''' <summary>
    ''' Receives the memory device context of DrawWithBuffer's buffer.
    ''' </summary>
    Private Delegate Sub DrawCallback(ByVal hdc As IntPtr)

    ''' <summary>
    ''' Its Marshal.SizeOf value is passed as the size argument to SetWindowThemeAttribute.
    ''' </summary>
    Private Structure WindowThemeAttributeData
        Public Attribute As WindowThemeNonClientOptions
        Public Value As UInteger
    End Structure

#End Region

End Module
#End Region
