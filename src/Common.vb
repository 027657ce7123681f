' Holds three independent pieces: a button-derived control that paints itself either through a
' visual style element or by cutting a frame out of an image strip, the application startup
' settings, and a static library of matrix operations. The matrix functions all work on zero-based
' Double(,) arrays whose upper bounds, not counts, come from GetMatrixInfo, and every loop runs
' inclusively up to those bounds. Each matrix function that can reject its input raises its own
' Err number and then re-raises it from an On Error handler, so callers see one distinct code per
' kind of failure. Inverse calls Determinant first to reject singular input before doing any
' elimination.
Imports System.ComponentModel

#Region "CAP"
''' <summary>
''' Painting happens in DrawThemedBackground, which first tries a visual style element and otherwise
''' falls back to an image strip. The element starts as "thMatPulsanteCFPDown" part 1, set in the
''' constructor, and the button state from the base class selects either the element state or the
''' strip frame.
''' </summary>
<ToolboxBitmap(GetType(System.Windows.Forms.Button))> Friend NotInheritable Class ThemedImagePanel
    Inherits ThemedButtonBase
    ''' <summary>
    ''' Image strip used only by the fallback painter; frames are stacked vertically, each one
    ''' client height tall, with frame k starting at y = height * (k - 1).
    ''' </summary>
    Private _img As Image
    ''' <summary>
    ''' Class and part are handed to VisualStyleRenderer; if the current theme does not define that
    ''' element, construction throws and painting falls back to the image strip.
    ''' </summary>
    Private _ThemeClass As String
    Private _themePart As Integer

#Region "CONSTRUCTOR"
    Public Sub New()
        MyBase.New()
        SetVisualStyleClass("thMatPulsanteCFPDown")
        SetVisualStylePart(1)
        Text = String.Empty

    End Sub
#End Region

#Region "PROPERTIES"

    Public Function GetBackgroundImage() As Image
        Return _img
    End Function

    Public Sub SetBackgroundImage(ByVal value As Image)
        _img = value
    End Sub

    Public Function GetVisualStyleClass() As String
        Return _ThemeClass
    End Function

    Public Sub SetVisualStyleClass(ByVal value As String)
        _ThemeClass = value
    End Sub

    Public Function GetVisualStylePart() As Integer
        Return _themePart
    End Function

    Public Sub SetVisualStylePart(ByVal value As Integer)
        _themePart = value
    End Sub

    Public Function GetImageList() As ImageList
        Return ImageList
    End Function

    Public Sub SetImageList(ByVal Value As ImageList)
        ImageList = Value
    End Sub

    ''' <summary>
    ''' Text is hidden from the property grid and from designer serialization, so the empty value
    ''' set in the constructor is not overwritten by designer-generated code.
    ''' </summary>
    <DefaultValue(""), _
        EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
        DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
        Browsable(False)> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
        End Set
    End Property
#End Region

#Region "OVERRIDE"

    ''' <summary>
    ''' Do not paint the background.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    ''' <summary>
    ''' Paints the image representing the current state of the button.
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="clipRect"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub DrawThemedBackground(ByVal g As System.Drawing.Graphics, ByVal clipRect As System.Drawing.Rectangle)

        Dim renderer As VisualStyles.VisualStyleRenderer


        ' The theme path is tried when visual styles are enabled for the application or when
        ' ThemeSupport reports theming; otherwise painting goes straight to the strip.
        If Application.RenderWithVisualStyles OrElse ThemeSupport.IsThemed() Then
            Try
                renderer = New VisualStyles.VisualStyleRenderer(GetVisualStyleClass(), GetVisualStylePart(), CInt(GetButtonState()))
                ' In the designer, or when ThemeSupport does not report theming, the standard
                ' renderer calls are used, drawing the parent's background first so transparent
                ' parts of the element show what lies behind; otherwise drawing goes through
                ' VisualStyleRendererExtensions.DrawBackground.
                If DesignModeCheck.IsInDesignMode(Me) OrElse (Not ThemeSupport.IsThemed()) Then

                    renderer.DrawParentBackground(g, Me.Bounds, Me)
                    renderer.DrawBackground(g, Me.Bounds, clipRect)
                Else
                    VisualStyleRendererExtensions.DrawBackground(renderer, g, Me.Bounds, clipRect)
                End If
                ' Returning here skips the fallback; any exception from building or drawing the
                ' element is swallowed by the empty Catch, and control lands in the strip painting
                ' below.
                Return
            Catch
            End Try
        End If

        Dim r As Rectangle = Me.ClientRectangle
        ' Example: a control 24 pixels high in state 3 gets r moved down 48 pixels, which selects
        ' the third frame; state 1 uses the top frame with no offset.
        r.Offset(0, r.Height * (CInt(GetButtonState()) - 1))
        ' Clearing to the parent's colour stands in for the background erase that
        ' OnPaintBackground suppresses, so a Parent must exist whenever this fallback runs.
        g.Clear(Me.Parent.BackColor)
        If Me._img IsNot Nothing Then
            ' Only the frame r of the strip is copied, with r measured in image pixels.
            g.DrawImage(Me._img, Me.Bounds, r, GraphicsUnit.Pixel)
        Else
            ' r is the frame's place in the image strip, not on the control, so the fill covers the
            ' client area itself.
            Using b As Brush = New SolidBrush(Me.BackColor)
                g.FillRectangle(b, Me.ClientRectangle)
            End Using
        End If
    End Sub

#End Region


End Class
#End Region

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' These settings apply at startup through the Windows Forms application framework: one
        ''' running instance, visual styles enabled, My.Settings not written on exit, and the
        ''' process ending when the main form closes, even if other forms are still open.
        ''' </summary>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>
        ''' The default instance Form1 becomes the main form whose closing ends the application.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.Form1
        End Sub
    End Class
End Namespace

#Region "MATH"
''' <summary>
''' Every operation is a stateless Shared function; Determinant and Inverse do their elimination on
''' clones, so the caller's array is not overwritten.
''' </summary>
Public NotInheritable Class MatrixMath

#Region "MATRIX SUBROUTINE"
    ''' <summary>
    ''' Returns upper bounds, so a 3x3 array yields 2 and 2 and a 3x1 column yields 2 and 0; callers
    ''' compare and loop on these bounds directly.
    ''' </summary>
    Private Shared Sub GetMatrixInfo(ByVal m(,) As Double, ByRef NumRows As Integer, ByRef NumCols As Integer)
        NumRows = m.GetUpperBound(0)
        NumCols = m.GetUpperBound(1)
    End Sub
#End Region

#Region "MATRICE MATH FUNCTIONS"

    Public Shared Function Add(ByVal m1(,) As Double, ByVal m2(,) As Double) As Double(,)

        Dim m1NR As Integer
        Dim m1NC As Integer
        Dim m2NR As Integer
        Dim m2NC As Integer

        On Error GoTo ErrorHandler

        GetMatrixInfo(m1, m1NR, m1NC)
        GetMatrixInfo(m2, m2NR, m2NC)

        ' Both bounds must match; otherwise 5005 is raised and passes through ErrorHandler to the
        ' caller.
        If (m1NR <> m2NR) Or (m1NC <> m2NC) Then
            Err.Raise(5005)
        Else

            ' Dimension the result matrix.
            Dim mRes(m1NR, m1NC) As Double

            For r As Integer = 0 To m1NR
                For c As Integer = 0 To m1NC
                    mRes(r, c) = m1(r, c) + m2(r, c)
                Next
            Next

            Return mRes

        End If

' Reached only by a raised error, since the success path returns first; the code is raised again
' so that it reaches the caller.
ErrorHandler:
        If Err.Number = 5005 Then
            Err.Raise(5005)
        Else
            Err.Raise(Err.Number)
        End If

    End Function

    Public Shared Function Subtract(ByVal m1(,) As Double, ByVal m2(,) As Double) As Double(,)

        Dim m1NR As Integer, m1NC As Integer
        Dim m2NR As Integer, m2NC As Integer

        On Error GoTo ErrorHandler

        GetMatrixInfo(m1, m1NR, m1NC)
        GetMatrixInfo(m2, m2NR, m2NC)

        ' Same shape rule as Add, but failure raises 5007.
        If (m1NR <> m2NR) Or (m1NC <> m2NC) Then
            Err.Raise(5007)
        Else

            ' Dimension the result matrix.
            Dim mRes(m1NR, m1NC) As Double

            For r As Integer = 0 To m1NR
                For c As Integer = 0 To m1NC
                    mRes(r, c) = m1(r, c) - m2(r, c)
                Next
            Next

            Return mRes
        End If

ErrorHandler:
        If Err.Number = 5007 Then
            Err.Raise(5007)
        Else
            Err.Raise(Err.Number)
        End If

    End Function


    ''' <summary>
    ''' Columns of m1 must equal rows of m2; for example, 2x3 times 3x4 gives 2x4 (bounds 1 and 3).
    ''' Each entry is the dot product of row r of m1 and column c of m2.
    ''' </summary>
    Public Shared Function Multiply(ByVal m1(,) As Double, ByVal m2(,) As Double) As Double(,)
        Dim m1NR As Integer, m1NC As Integer
        Dim m2NR As Integer, m2NC As Integer

        On Error GoTo ErrorHandler

        Dim sum As Double = 0

        GetMatrixInfo(m1, m1NR, m1NC)
        GetMatrixInfo(m2, m2NR, m2NC)

        If (m1NC = m2NR) Then

            ' Dimension the result matrix.
            Dim mRes(m1NR, m2NC) As Double

            For r As Integer = 0 To m1NR
                For c As Integer = 0 To m2NC
                    For n As Integer = 0 To m1NC
                        sum += m1(r, n) * m2(n, c)
                    Next n
                    mRes(r, c) = sum
                    ' sum is declared once outside the loops, so it must be reset after each
                    ' entry; otherwise every entry would also include all the earlier ones.
                    sum = 0
                Next c
            Next r

            Return mRes

        Else
            Err.Raise(5009)
        End If

ErrorHandler:
        If Err.Number = 5009 Then
            Err.Raise(5009)
        Else
            Err.Raise(Err.Number)
        End If
    End Function

    ''' <summary>
    ''' Works out the determinant by elimination, multiplying the pivots together. Example:
    ''' m(0,0)=1, m(0,1)=2, m(1,0)=3, m(1,1)=4. Step 0 multiplies by 1 and sets mtmp(1,1) to 4 -
    ''' 3*2/1 = -2; step 1 multiplies by -2, giving -2, which equals 1*4 - 2*3. Non-square input
    ''' raises 5011.
    ''' </summary>
    Public Shared Function Determinant(ByVal m(,) As Double) As Double

        Dim mNR As Integer
        Dim mNC As Integer

        On Error GoTo ErrorHandler

        GetMatrixInfo(m, mNR, mNC)

        If mNR = mNC Then
            Dim Size As Integer = mNR ' = mNC since square matrix
            Dim r As Integer
            Dim n As Integer
            Dim piv As Integer
            Dim row As Integer
            Dim Dum As Double
            Dim mtmp(,) As Double


            Determinant = 1.0

            ' Elimination overwrites entries, so it runs on a clone and the caller's array is left
            ' intact.
            mtmp = CType(m.Clone, Double(,))

            For r = 0 To Size

                ' For a zero pivot, positions are scanned along the second index from r upward;
                ' the loop stops at Size, and the check after it also covers that last position.
                If mtmp(r, r) = 0.0 Then
                    'pivot the matrix
                    piv = r
                    Do While piv < Size
                        If mtmp(r, piv) <> 0.0 Then Exit Do
                        piv += 1
                    Loop

                    ' When nothing nonzero is found, the matrix is singular and 0 is returned at
                    ' once.
                    If mtmp(r, piv) = 0.0 Then
                        Determinant = 0.0
                        Exit Function
                    Else

                        'make the swap
                        For n = r To Size
                            Dum = mtmp(n, piv)
                            mtmp(n, piv) = mtmp(n, r)
                            mtmp(n, r) = Dum
                        Next n

                        ' Exchanging two columns flips the sign of the determinant. The swap only
                        ' touches first indexes from r on, because smaller ones are never read
                        ' again.
                        Determinant = -Determinant
                    End If

                End If 'mtmp(r, r) = 0.0 

                'normalize the current row with diagonal element
                Dum = mtmp(r, r)
                ' After the last step, Determinant holds the product of all the pivots times the
                ' sign from any swaps.
                Determinant *= Dum
                ' The last pivot has nothing beyond it to eliminate.
                If r < Size Then
                    'normalize current row
                    For n = r + 1 To Size
                        'columns
                        For row = r + 1 To Size
                            'rows
                            mtmp(n, row) = mtmp(n, row) - mtmp(n, r) * (mtmp(r, row) / Dum)
                        Next row
                    Next n
                End If
            Next r

            Return Determinant

        Else
            Err.Raise(5011)
        End If

ErrorHandler:
        If (Err.Number = 5011) Then
            Err.Raise(5011)
        Else
            Err.Raise(Err.Number)
        End If

    End Function

    ''' <summary>
    ''' Gauss-Jordan elimination on a clone, applying every operation to an identity matrix as well,
    ''' so the identity ends up as the inverse. Throughout, the second index plays the row role. For
    ''' example, a diagonal input with entries 2 and 4 returns diagonal 0.5 and 0.25.
    ''' </summary>
    Public Shared Function Inverse(ByVal m(,) As Double) As Double(,)

        Dim mNR As Integer, mNC As Integer

        On Error GoTo ErrorHandler

        GetMatrixInfo(m, mNR, mNC)

        ' Non-square input raises 5014; a determinant exactly equal to 0.0 raises 5012 before any
        ' elimination.
        If mNR = mNC Then
            'can't get reciprocal of det
            If Determinant(m) = 0.0 Then
                Err.Raise(5012)
            Else
                Dim Size As Integer = mNR ' = mNC since square matrix
                Dim mtmp(,) As Double
                Dim mRes(Size, Size) As Double
                Dim r As Integer, n As Integer, Dum As Double, row As Integer

                mtmp = CType(m.Clone, Double(,))
                ' Initialize result matrix to identity matrix
                ' and then perform Gauss-Jordan elimination.
                For r = 0 To Size
                    For c As Integer = 0 To Size
                        mRes(c, r) = 0.0
                    Next c
                    mRes(r, r) = 1.0
                Next r

                For r = 0 To Size

                    'check for zero on diagonal
                    If System.Math.Abs(mtmp(r, r)) < 0.0000000001 Then
                        'find row with non-zero in this col
                        For n = r + 1 To Size
                            ' A diagonal entry within 1e-10 of zero is repaired by adding the
                            ' first later row with a nonzero entry in this column to the current
                            ' row, in both matrices; this keeps the equations equivalent while
                            ' giving a usable pivot.
                            If (n <> r) AndAlso (System.Math.Abs(mtmp(r, n)) > 0.0000000001) Then
                                For row = 0 To Size
                                    'add that row to the current row
                                    mtmp(row, r) = mtmp(row, r) + mtmp(row, n)
                                    ' Make the same operations to the identity matrix
                                    mRes(row, r) = mRes(row, r) + mRes(row, n)
                                Next row
                                Exit For
                            End If
                        Next n

                    End If

                    'Normalize the Row
                    'i.e., get a one on the main diagonal
                    Dum = 1 / mtmp(r, r)

                    'normalize the target row
                    For row = 0 To Size
                        mtmp(row, r) = Dum * mtmp(row, r)
                        ' Make the same operations to the identity matrix
                        mRes(row, r) = Dum * mRes(row, r)
                    Next row


                    ' Column r is eliminated from every other row, above as well as below, which
                    ' is what turns the clone into the identity rather than a triangular matrix.
                    For n = 0 To Size
                        If n <> r Then
                            Dum = mtmp(r, n)
                            For row = 0 To Size
                                ' Perform row operation to form required identity matrix out of the original matrix
                                mtmp(row, n) = mtmp(row, n) - Dum * mtmp(row, r)
                                ' Make the same operations to the identity matrix
                                mRes(row, n) = mRes(row, n) - Dum * mRes(row, r)
                            Next row
                        End If
                    Next n
                Next r

                Return mRes

            End If
        Else
            Err.Raise(5014)
        End If

' Raises the singular or non-square code again so that it reaches the caller.
ErrorHandler:
        If Err.Number = 5012 Then
            Err.Raise(5012)
        ElseIf Err.Number = 5014 Then
            Err.Raise(5014)
        End If

    End Function


    ''' <summary>
    ''' Both inputs must be 3x1 columns (bounds 2 and 0); any other shape falls past the nested Ifs
    ''' to 5016. Example: (1,0,0) crossed with (0,1,0) gives (0,0,1).
    ''' </summary>
    Public Shared Function CrossProduct(ByVal m1(,) As Double, ByVal m2(,) As Double) As Double(,)

        Dim r1NR As Integer, r1NC As Integer
        Dim r2NR As Integer, r2NC As Integer
        Dim r(2, 0) As Double 'cross product is a column matrix

        On Error GoTo ErrorHandler

        Call GetMatrixInfo(m1, r1NR, r1NC)
        Call GetMatrixInfo(m2, r2NR, r2NC)

        If (r1NR = 2) AndAlso (r1NC = 0) Then 'column matrix
            If (r2NR = 2) AndAlso (r2NC = 0) Then
                Dim x As Double, y As Double, z As Double
                'calc
                x = (m1(1, 0) * m2(2, 0)) - (m1(2, 0) * m2(1, 0))
                y = (m1(2, 0) * m2(0, 0)) - (m1(0, 0) * m2(2, 0))
                z = (m1(0, 0) * m2(1, 0)) - (m1(1, 0) * m2(0, 0))

                r(0, 0) = x : r(1, 0) = y : r(2, 0) = z 'store result

                Return r 'return result
            End If
        End If

        Err.Raise(5016)

ErrorHandler:
        If Err.Number = 5016 Then
            Err.Raise(5016)
        Else
            Err.Raise(Err.Number)
        End If

    End Function

    ''' <summary>
    ''' Euclidean length of a 3x1 column; for example, (3,4,0) gives 5. Any other shape raises 5018.
    ''' </summary>
    Public Shared Function Magnitude(ByVal m(,) As Double) As Double

        Dim rNR As Integer, rNC As Integer

        On Error GoTo ErrorHandler

        Call GetMatrixInfo(m, rNR, rNC)

        If (rNR = 2) AndAlso (rNC = 0) Then
            Return System.Math.Sqrt((m(0, 0) * m(0, 0)) + (m(1, 0) * m(1, 0)) + (m(2, 0) * m(2, 0)))

        Else
            Err.Raise(5018)
        End If

ErrorHandler:
        If Err.Number = 5018 Then
            Err.Raise(5018)
        Else
            Err.Raise(Err.Number)
        End If

    End Function

    ''' <summary>
    ''' Accepts any shape and swaps the indexes, so a 2x3 input becomes 3x2; the handler only passes
    ''' on errors from array access.
    ''' </summary>
    Public Shared Function Transpose(ByVal m(,) As Double) As Double(,)

        Dim mNR As Integer
        Dim mNC As Integer

        On Error GoTo ErrorHandler

        Call GetMatrixInfo(m, mNR, mNC)


        Dim r(mNC, mNR) As Double
        For row As Integer = 0 To mNR
            For c As Integer = 0 To mNC
                r(c, row) = m(row, c)
            Next c
        Next row

        Return r

ErrorHandler:
        Err.Raise(Err.Number)

    End Function

    ''' <summary>
    ''' The scalar comes first and the matrix second, as in ScalarDivide; each entry is multiplied
    ''' independently.
    ''' </summary>
    Public Shared Function ScalarMultiply(ByVal aNum As Double, ByVal m(,) As Double) As Double(,)
        Dim mNR As Integer, mNC As Integer

        On Error GoTo ErrorHandler

        Call GetMatrixInfo(m, mNR, mNC)

        Dim r(mNR, mNC) As Double

        For row As Integer = 0 To mNR
            For c As Integer = 0 To mNC
                r(row, c) = m(row, c) * aNum
            Next c
        Next row

        Return r

ErrorHandler:
        Err.Raise(Err.Number)

    End Function

    ''' <summary>
    ''' Each entry is divided by aNum; because this is Double division, an aNum of zero yields
    ''' infinities or NaN rather than raising an error.
    ''' </summary>
    Public Shared Function ScalarDivide(ByVal aNum As Double, ByVal m(,) As Double) As Double(,)
        Dim mNR As Integer, mNC As Integer

        On Error GoTo ErrorHandler

        Call GetMatrixInfo(m, mNR, mNC)

        Dim r(mNR, mNC) As Double

        For row As Integer = 0 To mNR
            For c As Integer = 0 To mNC
                r(row, c) = m(row, c) / aNum
            Next c
        Next row

        Return r

ErrorHandler:
        Err.Raise(Err.Number)

    End Function

    ''' <summary>
    ''' Builds text with every value in "0.00000" format, right-aligned to a common width per
    ''' column, with each entry preceded by a space and rows separated by vbCr, with none after the
    ''' last row.
    ''' </summary>
    Public Shared Function FormatMatrix(ByVal m(,) As Double) As String

        Dim NumRows As Integer
        Dim NumCols As Integer
        Dim mStr As String = String.Empty
        Dim tStr As String = String.Empty


        GetMatrixInfo(m, NumRows, NumCols)

        Dim LengthHolder(NumCols) As Integer

        For row As Integer = 0 To NumRows

            For c As Integer = 0 To NumCols

                ' Each column's width is computed once, while the first row is processed, by
                ' scanning every row of that column.
                If row = 0 Then
                    'first row stuff
                    LengthHolder(c) = 0

                    Dim aLong As Long
                    Dim aFormattedString As String
                    Dim aLongString As String
                    ' Find the longest formatted number in the column
                    For i As Integer = 0 To NumRows
                        aFormattedString = Format(m(i, c), "0.00000")
                        aLong = Len(aFormattedString)
                        If LengthHolder(c) < aLong Then
                            'reset LengthHolder(c) to longest value for a.f.s. up to this point
                            LengthHolder(c) = CType(aLong, Integer)
                            aLongString = aFormattedString
                        End If
                    Next i

                    ' Example: a column holding 1.5 and -12.25 formats to "1.50000" (7 characters)
                    ' and "-12.25000" (9); the width is 9, and because the longest value is
                    ' negative it becomes 10. -12.25000 then gets 1 pad space and 1.50000 gets 3,
                    ' plus the separator space on each.
                    If Mid(aLongString, 1, 1) = "-" Then LengthHolder(c) += 1

                End If

                Dim valueText As String = Format(m(row, c), "0.00000")


                If Mid(valueText, 1, 1) = "-" Then

                    'check if less than length -1 for negs
                    ' Padded to the column width like a positive value, so every entry takes the
                    ' same width and the columns line up.
                    Dim nLen As Long = Len(valueText)
                    If LengthHolder(c) >= nLen Then
                        For l As Integer = 1 To CInt(LengthHolder(c) - nLen)
                            tStr += " "
                        Next l
                    End If
                Else
                    'positive
                    Dim nLen As Long = Len(valueText)
                    If LengthHolder(c) > nLen Then
                        For l As Integer = 1 To CInt(LengthHolder(c) - nLen)
                            tStr += " "
                        Next l
                    End If
                End If


                ' The value is formatted again here and matches valueText, so the padding computed
                ' from valueText's length lines up.
                tStr = tStr + " " + Format(m(row, c), "0.00000")

            Next c

            ' A non-final row gets its vbCr and tStr is cleared, so the append below adds nothing
            ' for it; the last row is added only by that append, so no separator follows it.
            If row <> NumRows Then
                mStr = mStr + tStr + vbCr
                tStr = String.Empty
            End If

            mStr += tStr
            tStr = String.Empty

        Next row

        Return mStr

    End Function

#End Region

End Class
#End Region
