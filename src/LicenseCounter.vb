Imports System.Security.Cryptography

Public Class LicenseCounter

    ''' <summary>
    ''' Caches the last dongle reading. The fields are public so that LicenseCounter can read _count
    ''' and _upgradePrefix and reset _slot directly.
    ''' </summary>
    Public NotInheritable Class DongleInfo
        Public _slot As Integer
        Public _status As Integer
        Public _count As Integer
        Public _upgradePrefix As String

        Public Event DongleHasChanged As DongleStateHandler

        Public Delegate Sub DongleStateHandler(id As Integer, count As Integer, guid As String)

        Friend Sub Read(ByVal slot As Integer, ByVal count As Integer, ByVal upgradePrefix As String)
            ' Only a change in slot, count or prefix goes past this line, so subscribers see
            ' changes rather than every one-second poll. _status takes no part in this comparison.
            If slot = _slot AndAlso count = _count AndAlso upgradePrefix = _upgradePrefix Then Return
            _slot = slot
            _count = count
            _upgradePrefix = upgradePrefix
            RaiseEvent DongleHasChanged(slot, count, upgradePrefix)
        End Sub
    End Class

    Public Delegate Sub DongleChangedHandler(id As Integer, count As Integer, guid As String)

    Private MI As UInteger
    ''' <summary>
    ''' Declared WithEvents so that Dongle_DongleHasChanged can handle the inner event and re-raise
    ''' it from this class.
    ''' </summary>
    Private WithEvents Dongle As DongleInfo


    Public Event DongleHasChanged As DongleChangedHandler

    Public Sub New()
        ' _slot -1 reads as changed, so the first reading is reported.
        Dongle = New DongleInfo With {._slot = -1}
        ' The device handle, 1 as LicenseManager uses.
        MI = 1UI
        ' The watcher is a background thread, so it does not keep the process alive. All change
        ' events, and so all handlers, run on this thread and not on the thread that created the
        ' object.
        Dim monitor As New System.Threading.Thread(AddressOf WatchDongle)
        monitor.IsBackground = True
        monitor.Start()
    End Sub

    Private Sub WatchDongle()
        Do
            Try
                ' Readings start once a handler listens, so the first one is not lost.
                If DongleHasChangedEvent IsNot Nothing Then
                    Dim serial As UInteger
                    Dim upgrade As UInteger
                    Dim count As Integer
                    Dim upgradePrefix As String = String.Empty
                    ' When either check fails, the reading becomes slot 0, count 0 and an empty
                    ' prefix. Read reports that as a change, just as it would a real value.
                    If Not IsTimerHidden() OrElse NativeMethods.qx(MI, serial) <> 0 Then
                        serial = 0
                    Else
                        count = ValidateUPg(serial)
                        ' The prefix is only filled when qy returns 0. Otherwise it stays empty,
                        ' and UpgradeCounter then hashes the fixed text with only i appended.
                        If NativeMethods.qy(MI, 0, upgrade) = 0 Then upgradePrefix = upgrade.ToString()
                    End If
                    Dongle.Read(CInt(serial), count, upgradePrefix)
                End If
            Catch
            End Try
            ' The sleep sits outside the Try, so a failing read still waits one second before
            ' retrying and never spins.
            System.Threading.Thread.Sleep(1000)
        Loop
    End Sub

    ''' <summary>
    ''' Returns a Boolean boxed as Object. The result is True only when qx, given a 12-element
    ''' all-zero array, returns status 0. An exception gives False.
    ''' </summary>
    Private Function IsTimerHidden() As Object
        Try
            Dim header() As UInteger = New UInteger(11) {&H0UI, &H0UI, &H0UI, &H0UI, &H0UI, _
                                                         &H0UI, &H0UI, &H0UI, &H0UI, &H0UI, _
                                                         &H0UI, &H0UI}
            Dim status As Integer = NativeMethods.qx(header)

            If status <> 0 Then Return False

            Return True
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The target is taken from the cached count. For example, with _count 10, DecreaseCounter(3)
    ''' asks CountersOperation to write 7. The result only says whether that write succeeded.
    ''' </summary>
    Public Function DecreaseCounter(Optional ByVal i As Integer = 1) As Boolean
        Return CountersOperation(Dongle._slot, Dongle._count - i, False)
    End Function

    Public Function IncreaseCounter(Optional ByVal i As Integer = 1) As Boolean
        Return CountersOperation(Dongle._slot, Dongle._count + i, False)
    End Function

    ''' <summary>
    ''' Counts receives the count held before the upgrade. The code is compared with the full
    ''' 32-character hash of the fixed text, the prefix and i, for i from 0 to 200. For example,
    ''' with _count 5 and a match at i=20, UpgradeCounts becomes 20 and 25 is written.
    ''' </summary>
    Public Function UpgradeCounter(UpgradeCode As String, ByRef UpgradeCounts As Integer, ByRef Counts As Integer) As Boolean
        Try
            Counts = Dongle._count

            For i = 0 To 200
                Dim face = CalculateMD5Hash("rryiujfkuyEYd" & Dongle._upgradePrefix & i.ToString())

                If UpgradeCode = face Then
                    UpgradeCounts = i

                    Return CountersOperation(Dongle._slot, Dongle._count + i, True)
                End If
            Next
            Return False
        Catch
        End Try
    End Function

    Private Function CountersOperation(ByVal id As Integer, ByVal count As Integer, ByVal Upgrade As Boolean) As Boolean
        Try
            ' Each step returns False at the first nonzero status, and so does a header whose
            ' first element is 1. The hash is only written after every check has passed.
            If Not IsTimerHidden() Then Return False

            Dim hdrOutput(7) As UInteger
            Dim status As Integer
            Dim sdsc(255) As UInteger

            status = NativeMethods.qx(MI, 0, hdrOutput(0))

            If status <> 0 Then Return False

            If hdrOutput(0) = 1 Then
                Return False
            End If

            If Upgrade = True Then
                Dim myid As UInteger

                status = NativeMethods.qy(MI, 0, myid)

                If status <> 0 Then Return False

                NativeMethods.qx(MI, 0, myid + 1)

                If status <> 0 Then Return False
            End If


            ' The 32-character hash is cut into four 8-character pieces at offsets 0, 8, 16 and
            ' 24, one for each of the four words written at base 60.
            Dim face = CalculateMD5Hash(clGeom.netB & id.ToString() & count.ToString())

            sdsc(0) = clGeom.netC & face.Substring(0, 8)
            sdsc(1) = clGeom.netC & face.Substring(8, 8)
            sdsc(2) = clGeom.netC & face.Substring(16, 8)
            sdsc(3) = clGeom.netC & face.Substring(24, 8)

            status = NativeMethods.qy(MI, 60, 4, sdsc(0))

            If status <> 0 Then Return False

            ' _count is not updated here. Setting _slot to -1 makes the next poll's Read see a
            ' change, which raises DongleHasChanged with the count read back from the device
            ' within about a second.
            Dongle._slot = -1

            Return True
        Catch
            'neudacha
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Reads back what CountersOperation writes. It rebuilds a hex string from the words at base
    ''' 60, then searches i from 0 to 1000 for the matching hash of netB, the serial and i. A stored
    ''' count of 0, no match and any failure all return 0.
    ''' </summary>
    Private Function ValidateUPg(serial As UInteger) As Integer
        Try
            Dim hdrOutput(7) As UInteger
            Dim status As Integer
            Dim sdsc(255) As UInteger

            status = NativeMethods.qx(MI, 0, hdrOutput(0))

            If status <> 0 Then Return 0

            If hdrOutput(0) = 1 Then
                Return 0
            End If


            Dim base As Integer = 60
            ' The loop covers i = 0, 4, ... up to count-2, taking four words each time. For
            ' example, count 4 runs once and gives 32 characters, count 8 runs twice and gives 64,
            ' and count below 2 leaves rz empty.
            Dim count As Integer = hdrOutput(5)

            status = NativeMethods.qx(MI, base, 4, sdsc(0))

            If status <> 0 Then Return 0

            Dim rz As String = String.Empty

            For i = 0 To count - 2 Step 4
                ' Each word becomes 4 bytes, and GetHexString reverses them. On a little-endian
                ' machine this prints the word as 8 hex digits, most significant digit first.
                rz += GetHexString(BitConverter.GetBytes(sdsc(i)))
                rz += GetHexString(BitConverter.GetBytes(sdsc(i + 1)))
                rz += GetHexString(BitConverter.GetBytes(sdsc(i + 2)))
                rz += GetHexString(BitConverter.GetBytes(sdsc(i + 3)))
            Next

            'find
            For i = 0 To 1000
                Dim face = CalculateMD5Hash(clGeom.netB & serial.ToString() & i.ToString())

                If rz = face Then
                    Return i
                End If
            Next
            Return 0
        Catch
            'neudacha
            Return 0
        End Try
    End Function
    Private Function CalculateMD5Hash(input As String) As String
        Try
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()

            Dim inputBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(input)

            Dim hash As Byte() = md5.ComputeHash(inputBytes)


            Return GetHexString(hash)
        Catch
            Return String.Empty
        End Try
    End Function

    Private Function GetHexString(bytes As Byte()) As String
        Try
            Dim s As New System.Text.StringBuilder(bytes.Length)

            For i As Integer = bytes.Length - 1 To 0 Step -1

                s.Append(bytes(i).ToString("x2"))

            Next i

            Return s.ToString()
        Catch
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Re-raises the inner event, so callers subscribe to LicenseCounter itself. It runs on the
    ''' watcher thread.
    ''' </summary>
    Private Sub Dongle_DongleHasChanged(ByVal id As Integer, ByVal count As Integer, guid As String) Handles Dongle.DongleHasChanged
        RaiseEvent DongleHasChanged(id, count, guid)
    End Sub
End Class
