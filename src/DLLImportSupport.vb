' Provides integer point and rectangle types and a font record laid out for native calls, each
' with conversions from or to System.Drawing types. LogFontData follows the Win32 LOGFONT layout
' so that Font.FromLogFont can build a Font from it.
Imports System.Runtime.InteropServices

Friend Structure IntPoint
    Public X As Integer
    Public Y As Integer

    Public Sub New(ByVal xValue As Integer, ByVal yValue As Integer)
        Me.X = xValue
        Me.Y = yValue
    End Sub

    Public Sub New(ByVal pt As Point)
        Me.New(pt.X, pt.Y)
    End Sub

    Public Sub New(ByVal pt As PointF)
        ' Fix truncates toward zero, so a PointF of (2.7, -2.7) becomes (2, -2) and is not
        ' rounded.
        Me.New(CInt(Fix(pt.X)), CInt(Fix(pt.Y)))
    End Sub
End Structure

Friend Structure IntRect
    Public Left As Integer
    Public Top As Integer
    Public Right As Integer
    Public Bottom As Integer

    Public Sub New(ByVal leftValue As Integer, ByVal topValue As Integer, ByVal rightValue As Integer, ByVal bottomValue As Integer)
        Me.Left = leftValue
        Me.Top = topValue
        Me.Right = rightValue
        Me.Bottom = bottomValue
    End Sub

    Public Sub New(ByVal r As Rectangle)
        Me.New(r.Left, r.Top, r.Right, r.Bottom)
    End Sub

    Public Function Height() As Integer
        Return Bottom - Top
    End Function


    ''' <summary>
    ''' Setting the height keeps Top fixed and moves Bottom. Width below works the same way with
    ''' Left and Right, so Left 10 with Width(5) gives Right 15.
    ''' </summary>
    Sub Height(ByVal value As Integer)
        Bottom = Top + value
    End Sub

    Function Width() As Integer
        Return Right - Left
    End Function

    Sub Width(ByVal value As Integer)
        Right = Left + value
    End Sub

    Function ToRectangle() As Rectangle
        Return Rectangle.FromLTRB(Left, Top, Right, Bottom)
    End Function

End Structure

''' <summary>
''' The fields must keep this order and these sizes because native code reads the sequential layout.
''' FaceName is marshalled inline as a fixed 32-character buffer.
''' </summary>
<StructLayout(LayoutKind.Sequential, charset:=CharSet.Auto)> _
Friend NotInheritable Class LogFontData
    Public Height As Integer
    Public Width As Integer
    Public Escapement As Integer
    Public Orientation As Integer
    Public Weight As Integer
    Public Italic As Byte
    Public Underline As Byte
    Public StrikeOut As Byte
    Public CharSet As Byte
    Public OutPrecision As Byte
    Public ClipPrecision As Byte
    Public Quality As Byte
    Public PitchAndFamily As Byte
    <Runtime.InteropServices.MarshalAs(UnmanagedType.ByValTStr, sizeconst:=32)> Public FaceName As String = String.Empty

    Public Function ToFont() As Font
        Return Font.FromLogFont(Me)
    End Function
End Class
