Imports System.Security.Cryptography

Public Class FormTransferLic


    ''' <summary>
    ''' Runs the shared translation over every control first, then sets the window title on its own
    ''' with a separately translated string.
    ''' </summary>
    Private Sub FormTransferLic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Localizer.TranslateControls(Me, True)
        Me.Text = Localizer.Translate("Перенос лицензии")
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure. The serial number and Upgrade
    ''' ID are both checked before Form1.Lic.DecreaseCounter(3) runs, so a missing or rejected ID
    ''' never reaches the counter. A successful pass takes three counters in one call.
    ''' </summary>
    Private Sub btnTranferLicenses_Click(sender As Object, e As EventArgs) Handles btnTranferLicenses2.Click
        If txtDongleSn.Text = String.Empty Then
            MessageBox.Show(Localizer.Translate("Укажите серийный номер"), Localizer.Translate("Перенос лицензии"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf txtUpgradeId.Text = String.Empty Then
            MessageBox.Show(Localizer.Translate("Укажите Upgrade ID"), Localizer.Translate("Перенос лицензии"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf ValidateUPg1(CInt(txtDongleSn.Text), txtUpgradeId.Text) = False Then
            MessageBox.Show(Localizer.Translate("Указанный Upgrade ID не подходит для серийного номера"), Localizer.Translate("Перенос лицензии"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Form1.Lic.DecreaseCounter(3) = False Then
            MessageBox.Show(Localizer.Translate("В лицензии не осталось счетчиков для переноса"), Localizer.Translate("Перенос лицензии"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Tries 101 candidates, i from 0 to 100. Each candidate is the first 8 hex characters of the
    ''' MD5 hash of the fixed text, the serial and i. The upper-cased idStr is compared with each
    ''' candidate, and the first match returns True. Any exception inside the loop gives False.
    ''' </summary>
    Private Function ValidateUPg1(serial As Integer, idStr As String) As Boolean
        Try
            For i = 0 To 100
                If idStr.ToUpper() = CalculateMD5Hash1("rryiujfkuyEYd" & serial.ToString() & i.ToString()).Substring(0, 8) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function CalculateMD5Hash1(input As String) As String
        Try
            ' The bytes come from ASCII encoding, so any non-ASCII character in the input is
            ' hashed as '?'. On any exception the result is an empty string.
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
            Dim inputBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(input)
            Dim hash As Byte() = md5.ComputeHash(inputBytes)
            Return GetHexString1(hash)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Writes two lowercase hex digits per byte, starting from the last byte, so a 16-byte MD5 hash
    ''' becomes 32 characters in reversed byte order. For example, bytes {&amp;H01, &amp;HAB} give
    ''' "ab01".
    ''' </summary>
    Private Function GetHexString1(bytes As Byte()) As String
        Try
            Dim s As New System.Text.StringBuilder(bytes.Length)

            For i As Integer = bytes.Length - 1 To 0 Step -1

                s.Append(bytes(i).ToString("x2"))

            Next i

            Return s.ToString()
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
End Class
