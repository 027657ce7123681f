''' <summary>
''' Drives the program's modal dialogs the way the main form does: each dialog is shown with
''' ShowDialog, filled in from its Shown event and confirmed through its AcceptButton. The checks
''' then read the entered values back through the dialog's accessor methods and its named controls.
''' For FormAdd they read through both the My.Forms default instance and ObjectProviders.
''' </summary>
Public Class DialogTests
    ' Shows the dialog modally as Form1 does, types into it once shown, and presses its OK button.
    Private Shared Function ShowAndAccept(ByVal dialog As Form, ByVal fill As Action) As DialogResult
        ' This handler runs once the dialog is visible, inside ShowDialog's modal loop. DoEvents
        ' lets the typed text settle before the accept button is pressed.
        AddHandler dialog.Shown, Sub(s, e)
                                     fill()
                                     Application.DoEvents()
                                     ' Each dialog passed in needs an AcceptButton, and every
                                     ' caller expects this click to end ShowDialog with OK.
                                     dialog.AcceptButton.PerformClick()
                                 End Sub
        Return dialog.ShowDialog()
    End Function

    <Fact>
    Public Sub PointDialogReturnsTheEnteredPointUnderForm1sNames()
        ' This is the default instance from My.Forms, so later reads of the default instance
        ' return this same form until it is disposed.
        Dim dialog As FormAdd = ObjectProviders.GetFormsInstance().FormAdd
        Try
            ' As EnterNewValues prepares it: extra boxes locked and preset.
            dialog.GetExtraBox1().Enabled = False
            ' The first extra box is disabled and preset, so its 0 must come back unchanged at
            ' index four of the expected values.
            dialog.GetExtraBox1().Text = "0"
            Dim result As DialogResult = ShowAndAccept(dialog, Sub()
                                                                   dialog.GetNameBox().Text = "P7"
                                                                   dialog.GetValueBox1().Text = "1"
                                                                   dialog.GetValueBox2().Text = "2"
                                                                   dialog.GetValueBox3().Text = "3"
                                                                   dialog.GetExtraBox2().Text = "5"
                                                                   dialog.GetExtraBox3().Text = "6"
                                                               End Sub)
            Assert.Equal(DialogResult.OK, result)
            ' A second read of the default instance must give the same form, still holding the
            ' typed values after ShowDialog has returned.
            Dim form1_7 As FormAdd = ObjectProviders.GetFormsInstance().FormAdd
            Assert.Equal({"P7", "1", "2", "3", "0", "5", "6"}, {form1_7.GetNameBox().Text, form1_7.GetValueBox1().Text, form1_7.GetValueBox2().Text, form1_7.GetValueBox3().Text, form1_7.GetExtraBox1().Text, form1_7.GetExtraBox2().Text, form1_7.GetExtraBox3().Text})
            ' MesrEditForm reaches the same form. The two arrays pair the accessors with the
            ' fields in order: the name box with NameTxt, value box 1 with TbTxt, and so on up to
            ' extra box 3 with CW_LimitTxt.
            Dim form1_8 As FormAdd = ObjectProviders.MesrEditForm
            Assert.Equal({"P7", "1", "2", "3", "0", "5", "6"}, {form1_8.NameTxt.Text, form1_8.TbTxt.Text, form1_8.FbTxt.Text, form1_8.ErrorTxt.Text, form1_8.PilotWidthTxt.Text, form1_8.CCW_LimitTxt.Text, form1_8.CW_LimitTxt.Text})
        Finally
            ' After disposal, the next use of the My.Forms default instance creates a fresh
            ' FormAdd.
            dialog.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExportDialogsReturnBaseAndTool()
        Using abb As New FormAbbExport
            Assert.Equal(DialogResult.OK, ShowAndAccept(abb, Sub()
                                                                 ' The ABB dialog's boxes are plain text, so any text
                                                                 ' comes back exactly as typed.
                                                                 abb.GetTxtBase().Text = "tool1"
                                                                 abb.GetTxtTool().Text = "wobj1"
                                                             End Sub))
            Assert.Equal({"tool1", "wobj1"}, {abb.GetTxtBase().Text, abb.GetTxtTool().Text})
        End Using
        Using comau As New FormComauExport
            Assert.Equal(DialogResult.OK, ShowAndAccept(comau, Sub()
                                                                   comau.TxtBase.Value = 3
                                                                   comau.TxtTool.Value = 4
                                                               End Sub))
            Assert.Equal({"3", "4"}, {comau.TxtBase.Value.ToString, comau.TxtTool.Value.ToString})
        End Using
        Using kuka As New FormKukaExport
            Assert.Equal(DialogResult.OK, ShowAndAccept(kuka, Sub()
                                                                  kuka.BaseNumeric.Value = 5
                                                                  ' NumericUpDown.Value throws if the value is outside
                                                                  ' the control's range. Value is a Decimal, hence the
                                                                  ' expected 5D and 32D.
                                                                  kuka.ToolNumeric.Value = 32
                                                              End Sub))
            Assert.Equal({5D, 32D}, {kuka.BaseNumeric.Value, kuka.ToolNumeric.Value})
        End Using
    End Sub

    <Fact>
    Public Sub AboutBoxShowsProductAndVersion()
        Dim about As AboutForm = ObjectProviders.GetFormsInstance().AboutForm
        Try
            about.Show()
            Application.DoEvents()
            ' Only the start of the text is checked, so whatever follows the version may differ.
            Assert.StartsWith("TalmeTo 1.0.0", about.lblProduct.Text)
        Finally
            about.Dispose()
        End Try
    End Sub
End Class
