Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.Security.Cryptography

Public NotInheritable Class LicenseManager

    ''' <summary>
    ''' Last mode accepted by Activate when no preset key was given; it starts as
    ''' SystemBoundMachine.
    ''' </summary>
    Private currentMode As LicenseManager.ActivationMode
    ''' <summary>
    ''' Key derived or supplied in Activate. Its hash is combined with the user name to match
    ''' entries, and CheckTempMarker names its marker file from it.
    ''' </summary>
    Private licenseKey As String
    Private filePath As String
    ''' <summary>
    ''' Passed as the first argument to the native calls other than the login; the constructor sets
    ''' it to 1.
    ''' </summary>
    Private volumeSerial As UInteger
    ''' <summary>
    ''' Entries filled either from the key file by LoadKeys or from the device by ReadDongleKeys;
    ''' each refill clears the previous entries first.
    ''' </summary>
    Private keys As List(Of String)

    Public Sub New()
        Me.currentMode = LicenseManager.ActivationMode.SystemBoundMachine
        Me.volumeSerial = CUInt(1)
        Me.keys = New List(Of String)()
    End Sub

    Public Function GetMode() As LicenseManager.ActivationMode
        Return Me.currentMode
    End Function

    Public Function GetLicenseKey() As String
        Return Me.licenseKey
    End Function

    Public Sub SetFilePath(ByVal value As String)
        Me.filePath = value
    End Sub

    Public Function GetFilePath() As String
        Return Me.filePath
    End Function

    Public Sub SetVolumeSerial(ByVal value As Integer)
        Me.volumeSerial = CUInt(value)
    End Sub

    ''' <summary>
    ''' Returns a day count or a code. The codes are -4 when the device read fails, -2 when the key
    ''' file is missing, -1 when an undated entry matches, -3 when nothing matches and -10 on any
    ''' exception. A value of 0 or more is the number of days until a dated entry's date.
    ''' </summary>
    Public Function Activate(ByVal userName As String, ByVal mode As LicenseManager.ActivationMode, ByVal key As String, ByVal presetKey As String) As Integer
        Dim serial As UInteger
        Dim hr As Integer
        Try
            ' A non-empty presetKey is used unchanged and currentMode is left as it was. The mode
            ' argument still decides below whether the key file is loaded.
            If presetKey = String.Empty Then
                Me.currentMode = mode
                Select Case mode
                    Case LicenseManager.ActivationMode.SystemBoundMachine
                        Me.licenseKey = key
                    Case LicenseManager.ActivationMode.UserBoundMachine
                        Me.licenseKey = Me.TakeAlternateChars(Me.HashString(userName & key))
                    Case LicenseManager.ActivationMode.HddSerialBoundMachine
                        ' The hash includes the MAC address of the first active network adapter,
                        ' so the derived key changes when that adapter does.
                        Me.licenseKey = Me.TakeAlternateChars(Me.HashString(userName & key & Me.GetMacAddress()))
                    Case LicenseManager.ActivationMode.CPUIDBoundMachine
                        ' In this mode the entries come from the device instead of the file, and
                        ' the device serial becomes the key.
                        If Not Me.ReadDongleKeys(Me.volumeSerial, serial) Then
                            hr = -4
                            Return hr
                        End If
                        Me.licenseKey = serial.ToString()
                End Select
            Else
                Me.licenseKey = presetKey
            End If
            ' Loading is skipped for CPUIDBoundMachine because ReadDongleKeys has already filled
            ' keys. With a preset key in that mode, keys keeps whatever a previous call left.
            If mode <> LicenseManager.ActivationMode.CPUIDBoundMachine Then
                If Not File.Exists(Me.filePath) Then
                    hr = -2
                    Return hr
                End If
                Me.LoadKeys(Me.filePath)
            End If
            Dim keyHash As String = Me.HashString(Me.licenseKey)
            ' Undated entries are checked first, so a key with both kinds of entry returns -1
            ' before any date is tried. The entry is upper-cased before comparison; the computed
            ' hash is not.
            For Each entry As String In Me.keys
                If entry.ToUpper() <> Me.HashString(keyHash & userName) Then
                    Continue For
                End If
                hr = -1
                Return hr
            Next
            ' The first entry that MatchDate pairs with a date in the coming year decides the
            ' result. MatchDate's -1 means no date matched.
            For Each entry As String In Me.keys
                Dim num As Integer = Me.MatchDate(keyHash & userName, entry)
                If num < 0 Then
                    Continue For
                End If
                hr = num
                Return hr
            Next
            hr = -3
        Catch ex As Exception
            hr = -10
        End Try
        Return hr
    End Function

    ''' <summary>
    ''' Skips blank lines and lines starting with the string-table prefix. A line of only spaces
    ''' passes the length test and is added as an empty entry. A read failure is swallowed after the
    ''' Clear, leaving keys empty.
    ''' </summary>
    Private Sub LoadKeys(ByVal fileName As String)
        Try
            Me.keys.Clear()
            Dim strs As String() = File.ReadAllLines(fileName)
            For i As Integer = 0 To strs.Length - 1
                Dim str As String = strs(i)
                If str.Length > 0 AndAlso Not str.StartsWith(StringTable.abr(534144023)) Then
                    Dim str1 As String = str.Trim()
                    Me.keys.Add(str1)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Content is stored upper-cased, the case Activate gives entries before comparing undated
    ''' ones. Failures are swallowed, so the caller can't tell whether the file was written.
    ''' </summary>
    Public Sub SaveFile(ByVal fileName As String, ByVal content As String)
        Try
            If Not Directory.Exists(Path.GetDirectoryName(fileName)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(fileName))
            End If
            File.WriteAllText(fileName, content.ToUpper())
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DeleteFile(ByVal fileName As String)
        Try
            If Not File.Exists(fileName) Then
                Return
            End If
            File.Delete(fileName)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps every second character of the reversed MD5 hex, starting with the second. For a
    ''' reversed string "abcdef" the result is "bdf". Any exception gives an empty string.
    ''' </summary>
    Public Function TakeAlternateChars(ByVal value As String) As String
        Dim str As String
        Dim str1 As String
        Dim flag As Boolean
        Dim chrArray As Char()
        Dim i As Integer
        Dim chr As Char
        Dim str2 As String
        Try
            str = Me.ReverseString(Me.Md5Hex(value))
            str1 = String.Empty
            flag = False
            chrArray = str.ToCharArray()
            For i = 0 To chrArray.Length - 1
                chr = chrArray(i)
                If flag Then
                    str1 = str1 & CStr(chr)
                End If
                flag = Not flag
            Next
            str2 = str1
        Catch ex As Exception
            str2 = String.Empty
        End Try
        Return str2
    End Function

    ''' <summary>
    ''' Hashes the ASCII bytes with MD5, renders them through BytesToHex and reverses the whole
    ''' string; any failure gives an empty string. Characters outside ASCII are encoded as '?', so
    ''' names differing only in such characters hash alike.
    ''' </summary>
    Public Function HashString(ByVal value As String) As String
        Dim str As String
        Dim str1 As String
        Try
            str = Me.Md5Hex(value)
            str1 = Me.ReverseString(str)
        Catch ex As Exception
            str1 = String.Empty
        End Try
        Return str1
    End Function

    Private Function Md5Hex(ByVal value As String) As String
        Dim provider As MD5CryptoServiceProvider
        Dim bytes As Byte()
        Dim numArray As Byte()
        Dim str As String
        Try
            provider = New MD5CryptoServiceProvider()
            bytes = Encoding.ASCII.GetBytes(value)
            numArray = provider.ComputeHash(bytes)
            str = Me.BytesToHex(numArray)
        Catch ex As Exception
            str = String.Empty
        End Try
        Return str
    End Function

    Private Function ReverseString(ByVal value As String) As String
        Dim chrArray As Char() = value.ToCharArray()
        Array.Reverse(chrArray)
        Return New String(chrArray)
    End Function

    ''' <summary>
    ''' Appends each byte's text from the last byte to the first, so the output reverses the array's
    ''' byte order.
    ''' </summary>
    Private Function BytesToHex(ByVal data As Byte()) As String
        Dim builder As StringBuilder
        Dim i As Integer
        Dim str As String
        Try
            builder = New StringBuilder(data.Length)
            For i = data.Length - 1 To 0 Step -1
                builder.Append(data(i).ToString(StringTable.abr(534119613)))
            Next
            str = builder.ToString()
        Catch ex As Exception
            str = String.Empty
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Walks every day from today through the same date next year inclusive. For each day it hashes
    ''' seed, year, separator, month, separator and day, and compares the result with the entry
    ''' exactly, case included. A match today returns 0 and one ten days ahead returns 10. Past
    ''' dates never match, and no match returns -1.
    ''' </summary>
    Private Function MatchDate(ByVal seed As String, ByVal entry As String) As Integer
        Dim current As Date = Today
        Dim startDate As Date = Today
        Dim endDate As Date = startDate.AddYears(1)
        While Date.Compare(current, endDate) <= 0
            If entry = Me.HashString(String.Concat(New String() {seed, current.Year.ToString(StringTable.abr(534129927)), StringTable.abr(534145929), current.Month.ToString(StringTable.abr(534129968)), StringTable.abr(534145929), current.Day.ToString(StringTable.abr(534129968))})) Then
                Return CInt(DateDiff(DateInterval.Day, Today, current, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
            End If
            current = current.AddDays(1)
        End While
        Return -1
    End Function

    ''' <summary>
    ''' Takes the first adapter reported as Up, in enumeration order. No such adapter, or any
    ''' failure, gives an empty string.
    ''' </summary>
    Private Function GetMacAddress() As String
        Dim adapter As NetworkInterface

        Try
            adapter = NetworkInterface.GetAllNetworkInterfaces().Where(
                Function(n) n.OperationalStatus = OperationalStatus.Up).FirstOrDefault()
            If adapter IsNot Nothing Then
                Return adapter.GetPhysicalAddress().ToString()
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Returns True when any temp-folder file was last written more than 12 hours after the current
    ''' time, which happens when the clock is now that far behind its write. Otherwise it rewrites a
    ''' hidden empty marker named from the license key, so later runs see a write time of now, and
    ''' returns False.
    ''' </summary>
    Public Function CheckTempMarker() As Boolean
        Dim strs As String()
        Dim i As Integer
        Dim str As String
        Dim lastWriteTime As DateTime
        Dim flag As Boolean
        Try
            strs = Directory.GetFiles(Path.GetTempPath())
            For i = 0 To strs.Length - 1
                str = strs(i)
                lastWriteTime = File.GetLastWriteTime(str)
                If DateTime.Compare(lastWriteTime, DateTime.Now.AddHours(12)) <= 0 Then
                    Continue For
                End If
                flag = True
                Return flag
            Next
        Catch ex As Exception
        End Try
        Dim tempPath As String = String.Concat(Path.GetTempPath(), StringTable.abr(534138862), Me.HashString(Me.licenseKey & StringTable.abr(534129979)))
        Try
            ' The old marker is deleted first because it is Hidden, and File.WriteAllText refuses
            ' to overwrite a hidden file.
            If File.Exists(tempPath) Then
                File.Delete(tempPath)
            End If
            File.WriteAllText(tempPath, String.Empty)
            File.SetAttributes(tempPath, FileAttributes.Hidden)
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True only when all of these hold: login succeeds, the first native call returns 0, and the
    ''' first element of its 8-element buffer isn't 1. The second call, sized by element 5, must
    ''' also return 0.
    ''' </summary>
    Public Function CheckDriveReady() As Boolean
        If Not Me.LoginDongle() Then
            Return False
        End If
        Dim numArray As UInteger() = New UInteger(7) {}
        Dim numArray1 As UInteger() = New UInteger(255) {}
        Dim num As Integer
        num = CInt(NativeMethods.qx(Me.volumeSerial, CUInt(0), numArray(0)))
        If num <> 0 Then
            Return False
        End If
        If numArray(0) = 1 Then
            Return False
        End If
        num = CInt(NativeMethods.qy(Me.volumeSerial, CUInt(0), CUInt(CInt(numArray(5))), numArray1(0)))
        If num <> 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Every failure, including a failed login or an exception, gives 0, so a genuine serial of 0
    ''' can't be told apart.
    ''' </summary>
    Public Function GetSerial() As UInteger
        Dim num As Integer
        Dim serial As UInteger
        Dim num1 As UInteger
        Try
            If Not Me.LoginDongle() Then
                num1 = CUInt(0)
            Else
                num = CInt(NativeMethods.qx(Me.volumeSerial, serial))
                If num <> 0 Then
                    num1 = CUInt(0)
                Else
                    num1 = serial
                End If
            End If
        Catch ex As Exception
            num1 = CUInt(0)
        End Try
        Return num1
    End Function

    ''' <summary>
    ''' Reads the header and stored entries, scans elements 0, 4, 8 and so on for the first zero,
    ''' and writes four values at that offset. The key needs at least 32 characters, and each
    ''' 8-character chunk after the string-table prefix must convert to UInteger; otherwise
    ''' Substring or CUInt throws uncaught.
    ''' </summary>
    Public Function ApplyKey(ByVal key As String) As Boolean
        If Not Me.LoginDongle() Then
            Return False
        End If
        Dim numArray As UInteger() = New UInteger(7) {}
        Dim numArray1 As UInteger() = New UInteger(255) {}
        Dim num As Integer
        num = CInt(NativeMethods.qx(Me.volumeSerial, CUInt(0), numArray(0)))
        If num <> 0 Then
            Return False
        End If
        If numArray(0) = 1 Then
            Return False
        End If
        Dim length As UInteger = numArray(5)
        num = CInt(NativeMethods.qx(Me.volumeSerial, CUInt(0), length, numArray1(0)))
        If num <> 0 Then
            Return False
        End If
        Dim num2 As UInteger = CUInt(0)
        ' CLng keeps length - 1 from wrapping around when length is 0; the loop then doesn't run
        ' and the offset stays 0. With length 9 and no zero element, offsets 0 and 4 are checked
        ' and the offset stops at 8.
        While CLng(num2) < CLng(length) - 1
            If numArray1(CInt(num2)) = 0 Then
                Exit While
            End If
            num2 = num2 + CUInt(4)
        End While
        ' Key chunks 0-7, 8-15, 16-23 and 24-31 fill elements 0 to 3 of the buffer, and the write
        ' sends those four at offset num2.
        numArray1(0) = CUInt(StringTable.abr(534129948) & key.Substring(0, 8))
        numArray1(1) = CUInt(StringTable.abr(534129948) & key.Substring(8, 8))
        numArray1(2) = CUInt(StringTable.abr(534129948) & key.Substring(16, 8))
        numArray1(3) = CUInt(StringTable.abr(534129948) & key.Substring(24, 8))
        num = CInt(NativeMethods.qy(Me.volumeSerial, num2, CUInt(4), numArray1(0)))
        If num <> 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Passes a 12-element zeroed buffer to the native login and treats a 0 return as success. The
    ''' result is a boxed Boolean, which callers negate with late-bound Not.
    ''' </summary>
    Private Function LoginDongle() As Object
        Dim numArray As UInteger()
        Dim num As Integer
        Dim obj As Object
        Try
            numArray = New UInteger(11) {}
            numArray(0) = 0UI
            numArray(1) = 0UI
            numArray(2) = 0UI
            numArray(3) = 0UI
            numArray(4) = 0UI
            numArray(5) = 0UI
            numArray(6) = 0UI
            numArray(7) = 0UI
            numArray(8) = 0UI
            numArray(9) = 0UI
            numArray(10) = 0UI
            numArray(11) = 0UI
            num = CInt(NativeMethods.qx(numArray))
            If num <> 0 Then
                obj = False
            Else
                obj = True
            End If
        Catch ex As Exception
            obj = False
        End Try
        Return obj
    End Function

    ''' <summary>
    ''' Fills serial from the device, then rebuilds keys from the stored data. Each entry is four
    ''' consecutive UIntegers in hex, taken in groups from element 0 until a zero element or element
    ''' count - 1. A count of 0 or 1 yields no entries but still returns True; a first header
    ''' element of 1 returns False.
    ''' </summary>
    Private Function ReadDongleKeys(ByVal deviceSerial As UInteger, ByRef serial As UInteger) As Boolean
        Dim flag As Boolean
        Try
            If Not Me.LoginDongle() Then
                flag = False
            Else
                Dim num As Integer = CInt(NativeMethods.qx(deviceSerial, serial))
                If num <> 0 Then
                    flag = False
                Else
                    Dim numArray As UInteger() = New UInteger(7) {}
                    Dim numArray1 As UInteger() = New UInteger(255) {}
                    num = CInt(NativeMethods.qx(deviceSerial, CUInt(0), numArray(0)))
                    If num <> 0 Then
                        flag = False
                    ElseIf numArray(0) <> 1 Then
                        Dim count As Integer = CInt(numArray(5))
                        ' The read length is fixed at 16 whatever count says, and the buffer holds
                        ' 256 elements.
                        num = CInt(NativeMethods.qx(deviceSerial, CUInt(0), CUInt(16), numArray1(0)))
                        If num <> 0 Then
                            flag = False
                        Else
                            Me.keys.Clear()
                            Dim num2 As Integer = 0
                            While num2 < count - 1
                                If numArray1(num2) = 0 Then
                                    Exit While
                                End If
                                Dim str As String = String.Empty
                                str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(num2)))
                                str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(num2 + 1)))
                                str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(num2 + 2)))
                                str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(num2 + 3)))
                                Me.keys.Add(str)
                                num2 = num2 + 4
                            End While
                            flag = True
                        End If
                    Else
                        flag = False
                    End If
                End If
            End If
        Catch ex As Exception
            flag = False
        End Try
        Return flag
    End Function

    ''' <summary>
    ''' Makes the same reads as ReadDongleKeys but returns the entries as one string, each followed
    ''' by the string-table separator. For count 9 the groups at elements 0 and 4 are read. An empty
    ''' string means a failed login or read, or a header of 1.
    ''' </summary>
    Public Function GetHexKey() As String
        Dim str As String
        Dim str1 As String
        If Not Me.LoginDongle() Then
            str1 = String.Empty
        Else
            Dim numArray As UInteger() = New UInteger(7) {}
            Dim numArray1 As UInteger() = New UInteger(255) {}
            Dim num As Integer = CInt(NativeMethods.qx(Me.volumeSerial, CUInt(0), numArray(0)))
            If num <> 0 Then
                str1 = String.Empty
            ElseIf numArray(0) <> 1 Then
                Dim count As Integer = CInt(numArray(5))
                num = CInt(NativeMethods.qx(Me.volumeSerial, CUInt(0), CUInt(16), numArray1(0)))
                If num <> 0 Then
                    str1 = String.Empty
                Else
                    str = String.Empty
                    For i As Integer = 0 To count - 2 Step 4
                        If numArray1(i) = 0 Then
                            Exit For
                        End If
                        str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(i)))
                        str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(i + 1)))
                        str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(i + 2)))
                        str = str & Me.BytesToHex(BitConverter.GetBytes(numArray1(i + 3))) & StringTable.abr(534146657)
                    Next
                    str1 = str
                End If
            Else
                str1 = String.Empty
            End If
        End If
        Return str1
    End Function

    ''' <summary>
    ''' Activate chooses the key derivation by this value. Only CPUIDBoundMachine reads entries from
    ''' the device rather than the key file.
    ''' </summary>
    Public Enum ActivationMode
        SystemBoundMachine = 0
        CPUIDBoundMachine = 1
        UserBoundMachine = 2
        HddSerialBoundMachine = 3
    End Enum
End Class
