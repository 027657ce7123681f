Imports System.Runtime.InteropServices

Friend NotInheritable Class ThemeSupport

    <DllImport("dwmapi")> _
    Private Shared Function DwmIsCompositionEnabled(<MarshalAs(UnmanagedType.Bool)> ByRef enabled As Boolean) As Integer
    End Function

    ''' <summary>
    ''' True while desktop composition (glass) is on. Off Windows, or before Vista, the answer is
    ''' False and no DLL is loaded.
    ''' </summary>
    Public Shared Function IsThemed() As Boolean
        Dim enabled As Boolean = False
        If (Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6) Then
            DwmIsCompositionEnabled(enabled)
        End If
        Return enabled
    End Function

End Class

Friend NotInheritable Class CommandLinkSupport

    <DllImport("user32", CharSet:=CharSet.Unicode)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
    End Function

    <DllImport("user32")> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Command links need Windows Vista or later with visual styles on. Off Windows the answer is
    ''' False.
    ''' </summary>
    Public Shared Function IsCommandLinkSupported() As Boolean
        Return (Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6 AndAlso Application.RenderWithVisualStyles)
    End Function

End Class
