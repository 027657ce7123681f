''' <summary>
''' Add dialog whose constructor builds the designer controls and then copies seven text boxes into
''' Friend fields, while Friend getters return those same boxes, so other code can reach the entered
''' values either way; captions are translated on Load.
''' </summary>
Public Class FormAdd
    Friend NameTxt, TbTxt, FbTxt, ErrorTxt, PilotWidthTxt, CCW_LimitTxt, CW_LimitTxt As TextBox

    Public Sub New()
        InitializeComponent()
        ' Assigned only after InitializeComponent, since the designer boxes are Nothing before it
        ' runs.
        NameTxt = txtName
        TbTxt = txtX
        FbTxt = txtY
        ErrorTxt = txtZ
        PilotWidthTxt = txtRX
        CCW_LimitTxt = txtRY
        CW_LimitTxt = txtRZ
    End Sub

    Private Sub FormAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs on Load, so translated captions replace the designer text before first display.
        Localizer.TranslateControls(Me, True)
    End Sub

    Friend Function GetNameBox() As TextBox
        Return txtName
    End Function

    Friend Function GetValueBox1() As TextBox
        Return txtX
    End Function

    Friend Function GetValueBox2() As TextBox
        Return txtY
    End Function

    Friend Function GetValueBox3() As TextBox
        Return txtZ
    End Function

    Friend Function GetExtraBox1() As TextBox
        Return txtRX
    End Function

    Friend Function GetExtraBox2() As TextBox
        Return txtRY
    End Function

    Friend Function GetExtraBox3() As TextBox
        Return txtRZ
    End Function
End Class
