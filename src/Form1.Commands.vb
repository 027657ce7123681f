Option Explicit On
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Delegate Sub RefreshCallback()
    Private Delegate Sub CompleteCallback()
    Private Delegate Sub DongleUpdateHandler(ByVal p0 As Integer, ByVal p1 As Integer, ByVal p2 As String)
    Private Delegate Sub ShowUpgradeStatusHandler()
    Private Delegate Sub FetchUpgradeHandler()

    Private Sub ImportClipboardCoords()

        Try
            Dim CoordArry() As String
            Dim FullCoordinate As String
            Dim RelativeCoordinates As Kinematics.Pose
            ' Pasting does nothing unless the result panel is visible, so the clipboard is only
            ' read in that view.
            If GetResultPanel().Visible = False Then Exit Sub

            ' Lines are split on CR LF only. Text with other line endings arrives as one entry,
            ' and its first line is the only one that gets parsed.
            CoordArry = Split(Clipboard.GetText, vbCrLf)
            For Each FullCoordinate In CoordArry
                ' The first empty line ends the whole import. A trailing CR LF is therefore
                ' harmless, but any rows after a blank line are dropped.
                If FullCoordinate = String.Empty Then Exit Sub
                ' A row without angles gets none, not the previous row's.
                RelativeCoordinates = New Kinematics.Pose
                ' Each line is tab-separated: column 0 is the point name, columns 1 to 3 are X, Y,
                ' Z, and columns 4 to 6 are optional angles. For example,
                ' "P1<tab>100.5<tab>20<tab>3" gives X 100.5, Y 20, Z 3 and angles of 0.
                Dim SingleCoordinate() As String = Split(FullCoordinate, vbTab)
                ' A missing position column or an unparsable number throws into the outer handler,
                ' which shows the error box and stops. Rows already added before that line stay in
                ' the list.
                RelativeCoordinates.PositionX = CDbl(SingleCoordinate(1).Replace(".", Kinematics.DecimalSeparator))
                RelativeCoordinates.PositionY = CDbl(SingleCoordinate(2).Replace(".", Kinematics.DecimalSeparator))
                RelativeCoordinates.PositionZ = CDbl(SingleCoordinate(3).Replace(".", Kinematics.DecimalSeparator))
                ' Missing or bad angle columns are swallowed here. The angles are set in order, so
                ' a row that has only column 4 keeps its AngleX and leaves Y and Z at 0.
                Try
                    RelativeCoordinates.AngleX = CDbl(SingleCoordinate(4).Replace(".", Kinematics.DecimalSeparator))
                    RelativeCoordinates.AngleY = CDbl(SingleCoordinate(5).Replace(".", Kinematics.DecimalSeparator))
                    RelativeCoordinates.AngleZ = CDbl(SingleCoordinate(6).Replace(".", Kinematics.DecimalSeparator))
                Catch ex As Exception
                End Try

                ' The row goes to whichever list has focus. History rows take the angles, and
                ' result rows take only the position. If neither list has focus, the parsed line
                ' is discarded.
                If GetHistoryList().Focused Then
                    AddMeasurementRow(SingleCoordinate(0), RelativeCoordinates.PositionX, RelativeCoordinates.PositionY, RelativeCoordinates.PositionZ, RelativeCoordinates.AngleX, RelativeCoordinates.AngleY, RelativeCoordinates.AngleZ)
                ElseIf GetResultList().Focused Then
                    AddSummaryRow(SingleCoordinate(0), RelativeCoordinates.PositionX, RelativeCoordinates.PositionY, RelativeCoordinates.PositionZ)
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(Localizer.FormatTranslated("Error"), Localizer.FormatTranslated("copy Coordinate to Clipboard"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnImportClick(sender As System.Object, e As System.EventArgs)
        ImportClipboardCoords()
    End Sub

    Private Sub SyncEnabledFromSender(sender As Object, e As System.EventArgs)
        ' sender.Enabled is read late-bound, so any sender with an Enabled property can drive the
        ' panel. CBool throws if that value cannot be converted.
        GetCalibrationPanel().Enabled = CBool(sender.Enabled)
    End Sub

    Private Sub OnOpenReportClick(sender As System.Object, e As System.EventArgs)
        ' Despite the handler's name, it saves the current project to ReportPath.
        Call SaveProject(ReportPath)
    End Sub


    ''' <summary>
    ''' Exports the fitted frames as a robot program text. The checked option radio picks a dialog
    ''' for base and tool numbers, then a save dialog, then a template whose placeholders are
    ''' replaced. Option D writes two files instead of one.
    ''' </summary>
    Private Sub OnSaveExportClick(sender As System.Object, e As System.EventArgs)

        Dim SFD As New SaveFileDialog()
        ' create a new instance of the save dlg box
        Dim ExportText As String = String.Empty
        ' These four strings fill the template placeholders. The Set strings hold the numbers
        ' typed into the dialog, and the Rob strings hold the target pose and the current pose as
        ' text.
        Dim CoordLineRobFraming As String = String.Empty
        Dim CoordLineRobRc As String = String.Empty
        Dim CoordLineSetFraming As String = String.Empty
        Dim CoordLineSetRc As String = String.Empty
        Dim ExportComauSRC As String = String.Empty
        Dim ExportComauDAT As String = String.Empty

        Try
            With SFD
                .FilterIndex = 0
                .InitialDirectory = ExportDirectory
                .Title = Localizer.FormatTranslated("save file")
                If GetOptionRadioA().Checked Then
                    Dim ComauForm As New FormComauExport
                    ComauForm.LblDescription.Text = Localizer.FormatTranslated("Export DTG File")
                    ComauForm.BtnAddOk.Text = Localizer.FormatTranslated("Export")
                    ComauForm.BtnAddCancel.Text = Localizer.FormatTranslated("Cancel")
                    ' Cancelling the option dialog ends the export before any save dialog appears.
                    If ComauForm.ShowDialog = DialogResult.OK Then

                        CoordLineSetFraming = ComauForm.TxtBase.Value.ToString
                        CoordLineSetRc = ComauForm.TxtTool.Value.ToString
                        ' Option A writes both poses as plain pose strings wrapped in braces.
                        CoordLineRobFraming = "{" & Kinematics.PoseToString(Kinematics.TargetPose) & "}"
                        CoordLineRobRc = "{" & Kinematics.PoseToString(CurrentPose) & "}"
                        .FileName = GetScaleBox().Text & "_Comau"
                        .Filter = Localizer.FormatTranslated("Export files (*.DTG)|*.DTG")
                        ExportText = ResourceStrings.GetDtgTemplate()
                    Else
                        Exit Sub
                    End If
                ElseIf GetOptionRadioB().Checked Then
                    Dim AbbForm As New FormAbbExport
                    AbbForm.GetLblDescription().Text = Localizer.FormatTranslated("Export MOD File")
                    AbbForm.GetBtnAddOk().Text = Localizer.FormatTranslated("Export")
                    AbbForm.GetBtnAddCancel().Text = Localizer.FormatTranslated("Cancel")
                    If AbbForm.ShowDialog = DialogResult.OK Then

                        CoordLineSetFraming = AbbForm.GetTxtBase().Text
                        CoordLineSetRc = AbbForm.GetTxtTool().Text
                        ' Option B converts both poses to quaternion form before formatting them.
                        CoordLineRobFraming = Kinematics.QuaternionPoseToString(Kinematics.ToQuaternionPose(Kinematics.TargetPose))
                        CoordLineRobRc = Kinematics.QuaternionPoseToString(Kinematics.ToQuaternionPose(CurrentPose))
                        .FileName = GetScaleBox().Text & "_ABB"
                        .Filter = Localizer.FormatTranslated("Export files (*.MOD)|*.MOD")
                        ExportText = ResourceStrings.GetModTemplate()
                    Else
                        Exit Sub
                    End If
                ElseIf GetOptionRadioD().Checked Then
                    Dim ProgramForm As New FormComauExport
                    ProgramForm.LblDescription.Text = Localizer.FormatTranslated("Export DTG File")
                    ProgramForm.BtnAddOk.Text = Localizer.FormatTranslated("Export")
                    ProgramForm.BtnAddCancel.Text = Localizer.FormatTranslated("Cancel")
                    If ProgramForm.ShowDialog <> DialogResult.OK Then
                        Exit Sub
                    End If
                    ' Values are formatted with _valueFormat, and commas are turned into dots so
                    ' the decimal point is a dot in any culture. For example, "12,5" becomes
                    ' "12.5".
                    Dim PointFormat As String = "X {0}, Y {1}, Z {2}"
                    CoordLineSetRc = String.Format(PointFormat,
                                                   CurrentPose.PositionX.ToString(_valueFormat).Replace(","c, "."c),
                                                   CurrentPose.PositionY.ToString(_valueFormat).Replace(","c, "."c),
                                                   CurrentPose.PositionZ.ToString(_valueFormat).Replace(","c, "."c))
                    ' "ExportToolNo" must be replaced before "ExportTool", because the shorter
                    ' placeholder is a prefix of the longer one. In the other order,
                    ' "ExportToolNo" would become the point text followed by "No".
                    ExportComauSRC = ResourceStrings.GetSrcTemplate().Replace("ExportToolNo", ProgramForm.TxtTool.Value.ToString).Replace("ExportTool", CoordLineSetRc)
                    ' The frame line uses Euler angles, and the angles are formatted with
                    ' AngleFormat2 instead of _valueFormat.
                    Dim EulerTarget As Kinematics.EulerPose = Kinematics.ToEulerPose(Kinematics.TargetPose)
                    Dim FrameFormat As String = "X {0}, Y {1}, Z {2}, A {3}, B {4}, C {5}"
                    CoordLineSetFraming = String.Format(FrameFormat,
                                                        EulerTarget.PositionX.ToString(_valueFormat).Replace(","c, "."c),
                                                        EulerTarget.PositionY.ToString(_valueFormat).Replace(","c, "."c),
                                                        EulerTarget.PositionZ.ToString(_valueFormat).Replace(","c, "."c),
                                                        EulerTarget.Alpha.ToString(AngleFormat2).Replace(","c, "."c),
                                                        EulerTarget.Beta.ToString(AngleFormat2).Replace(","c, "."c),
                                                        EulerTarget.Gamma.ToString(AngleFormat2).Replace(","c, "."c))
                    ' The same ordering rule applies: "ExportBaseNo" is replaced before
                    ' "ExportBase".
                    ExportComauDAT = ResourceStrings.GetDatTemplate().Replace("ExportBaseNo", ProgramForm.TxtBase.Value.ToString).Replace("ExportBase", CoordLineSetFraming)
                    CoordLineSetFraming = ProgramForm.TxtBase.Value.ToString
                    CoordLineSetRc = ProgramForm.TxtTool.Value.ToString
                    .FileName = GetScaleBox().Text & "_Program"
                    .Filter = "Export files (*.SRC)|*.SRC"
                    ExportText = ResourceStrings.GetModTemplate()
                ElseIf GetOptionRadioC().Checked Then
                    ' Option C stops with an information box, and nothing is written.
                    MessageBox.Show(Localizer.FormatTranslated("Coming soon ..."), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Cancelling the save dialog writes nothing, even though the templates are already
                ' filled.
                If (.ShowDialog <> DialogResult.OK) Then
                    Exit Sub
                End If

                If GetOptionRadioD().Checked Then
                    ' The extension the user typed is dropped, and two files are written side by
                    ' side, each with "mainSRC" replaced by its own file name. For example,
                    ' choosing C:\x\cell_Program.SRC writes cell_Program.SRC and cell_Program.DAT.
                    Dim FolderBase As String = IO.Path.GetDirectoryName(.FileName)
                    Dim FileBase As String = IO.Path.GetFileNameWithoutExtension(.FileName)
                    Dim pathCombine As String = IO.Path.Combine(FolderBase, FileBase)
                    IO.File.WriteAllText(pathCombine & ".SRC",
                                         ExportComauSRC.Replace("mainSRC", FileBase & ".SRC"))
                    IO.File.WriteAllText(pathCombine & ".DAT",
                                         ExportComauDAT.Replace("mainSRC", FileBase & ".DAT"))
                Else
                    ' The other options fill all five placeholders in a single template and write
                    ' it to the exact path that was chosen.
                    ExportText = ExportText.Replace("ExportName", IO.Path.GetFileNameWithoutExtension(.FileName))
                    ExportText = ExportText.Replace("ExportKonstantenSet", CoordLineSetFraming)
                    ExportText = ExportText.Replace("ExportConstRC", CoordLineSetRc)
                    ExportText = ExportText.Replace("ExportDestanteTRF", CoordLineRobFraming)
                    ExportText = ExportText.Replace("ExportTRF", CoordLineRobRc)
                    IO.File.WriteAllText(.FileName, ExportText)
                End If
            End With
        Catch ex As Exception
            ' Every failure, including a write error, ends here with a generic message. If the
            ' .DAT write fails, the .SRC file written just before it stays on disk.
            MessageBox.Show(Localizer.FormatTranslated("ErrorSaveData"), String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    ' verschlüssle Dateien  ----------------------------------------------------------
    Function CryptStr(What As String) As String
        ' Encrypts a string with Rijndael at its default 128-bit block size. The result is the
        ' Base64 form of the IV followed by the ciphertext, so a reader must take the first 16
        ' bytes as the IV.
        Dim MyAES As New RijndaelManaged ' Rijndael Object
        Dim MyMD5 As New MD5CryptoServiceProvider

        ' The key is the 16-byte MD5 hash of a fixed text, which sets the key size to 128 bits.
        Dim KeyByte() As Byte = MyMD5.ComputeHash(Encoding.UTF8.GetBytes("ENCRYPTION_KEY_PLACEHOLDER"))
        MyMD5.Clear()

        MyAES.Key = KeyByte
        ' A new random IV is made on each call, so the same input gives a different output every
        ' time.
        MyAES.GenerateIV() ' Generate initial Vector (128 Bit)
        Dim IV() As Byte = MyAES.IV

        Dim MemPuf As New MemoryStream() ' für Ver- und Entschlüsselung

        ' IV in den Speicher schreiben (erstmal) ohne Verschlüsselung:
        MemPuf.Write(IV, 0, IV.Length)

        ' Die Ent- & Verschlüsselungsdaten werden immer durch einen
        ' Datenstrom (System.IO.Stream) geschossen -> CryptoStream.
        ' Der CryptoStream wird an einen Speicherstream (MemoryStream)
        '  bzw. an eine Datei gekoppelt.
        Dim MyCryptStream As New CryptoStream(MemPuf,
                                             MyAES.CreateEncryptor,
                                             CryptoStreamMode.Write)
        ' Der CryptoStream realisiert nur die Ver- & Entschlüsselungs-
        ' funktionen, ob was ge- oder entschlüsselt werden soll, wird
        ' durch seine (unbedingten) Methoden "Write" & "Read" festgelegt.
        ' Ein "read" erfolgt immer vom verknüpften Stream (Speicher- oder
        ' FileStream) ein "Write" schreibt immer in den gekoppelten Stream.

        Dim Data() As Byte = System.Text.Encoding.UTF8.GetBytes(What)
        ' Verschlüsselung absetzen:
        MyCryptStream.Write(Data, 0, Data.Length)
        ' FlushFinalBlock writes the last padded block, and it must come before ToArray or the
        ' final block would be missing. A 5-byte input gives 16 IV bytes plus 16 cipher bytes,
        ' which is 44 Base64 characters.
        MyCryptStream.FlushFinalBlock()

        Dim MyCrypToByte() As Byte = MemPuf.ToArray()

        Dim MyEndString As String = Convert.ToBase64String(MyCrypToByte)

        MyCryptStream.Close()
        MyAES.Clear()
        Return MyEndString
    End Function

    Private Sub OnSaveCopyClick(sender As System.Object, e As System.EventArgs)
        ' Speichert den Code in eine Datei
        Try
            Dim SaveCode As New SaveFileDialog
            With SaveCode
                .Filter = Localizer.Translate("Log files (*.*)|*.*")
                .FilterIndex = 0
                .InitialDirectory = 0
                .Title = Localizer.Translate("codeSave")
                .FileName = "ProceduresCoded"
                ' With no overwrite prompt and File.Copy set to overwrite, an existing file at the
                ' chosen path is replaced without asking.
                .OverwritePrompt = False
                If (.ShowDialog <> DialogResult.OK) Then Exit Sub
                ' The file at SourceFilePath is copied byte for byte, without any conversion.
                File.Copy(SourceFilePath, .FileName, True)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnShowSourceClick(sender As System.Object, e As System.EventArgs)
        ' Zeige den Code an
        Try
            ' The whole file is read into memory and passed to NeueNachricht with a prefix. A
            ' missing file shows the exception text instead.
            NeueNachricht("Original Code", "Original Code", "OriginalCode" + System.IO.File.ReadAllText(SourceFilePath))
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnShowAboutClick(sender As System.Object, e As System.EventArgs)
        ObjectProviders.GetFormsInstance().AboutForm.ShowDialog()
    End Sub

    Private Sub OnUpdateEnabledState(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub OnRunServiceClick(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Fetches the text at a URL with GET. It returns an empty string when Windows reports no
    ''' connection or on any error, so a caller cannot tell an empty page from a failure.
    ''' </summary>
    Public Function inetReadFile(sURL As String) As String
        Try
            Dim strState As Long
            Dim blnProxy, blnLan, blnModem As Boolean
            Dim blnRas, blnConfigured, blnOffline As Boolean

            'Output flags we can look for:
            blnProxy = False
            blnLan = False
            blnModem = False
            blnRas = False
            blnConfigured = False
            blnOffline = False
            Try
                'Call API passing BYREF to populate Variable
                If InternetGetConnectedState(strState, 0) Then

                    ' These are WinINet bits: 1 modem, 2 LAN, 4 proxy, 16 RAS, 32 offline, 64
                    ' configured. For example, a state of 18 sets LAN and RAS.
                    If CBool(strState And 2) Then

                        blnLan = True
                    End If
                    If CBool(strState And 1) Then

                        blnModem = True
                    End If
                    If CBool(strState And 64) Then

                        blnConfigured = True
                    End If
                    If CBool(strState And 4) Then

                        blnProxy = True
                    End If
                    If CBool(strState And 16) Then
                        blnRas = True
                    End If
                    If CBool(strState And 32) Then
                        blnOffline = True
                    End If
                Else
                    inetReadFile = String.Empty
                    Exit Function
                End If
            Catch
            End Try
            ' If the connection check threw, the request still goes ahead. This line changes the
            ' process-wide default proxy, so other requests in the program also use these
            ' credentials.
            System.Net.WebRequest.DefaultWebProxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(sURL)

            request.Method = "GET"
            ' The 6000 ms limit applies to GetResponse, and a timeout becomes an empty return.
            request.Timeout = 6000
            Try
                request.UseDefaultCredentials = True
                request.Proxy = System.Net.WebRequest.DefaultWebProxy
            Catch ex As Exception
                ' If the credentials or proxy cannot be set, the request goes out without a proxy.
                request.Proxy = Nothing
            End Try

            Dim webResponse As System.Net.WebResponse = request.GetResponse
            Dim SR As New System.IO.StreamReader(webResponse.GetResponseStream())
            Dim treturn As String = SR.ReadToEnd()
            SR.Close()
            webResponse.Close()
            Return treturn

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function



    ''' <summary>
    ''' Handles KeyUp, so it fires when F2 is released, and only while Panel1 is visible.
    ''' </summary>
    Private Sub OnF2KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        If e.KeyData = Keys.F2 Then

            If Panel1.Visible Then
                Dim TextDw As String = String.Empty
                Dim Text As String = Interaction.InputBox(Localizer.FormatTranslated("Enter the Release number as customer name"), "?")
                ' Cancelling the InputBox returns an empty string, so it is rejected like any
                ' entry shorter than 9 characters.
                If Text.Length < 9 Then
                    MessageBox.Show(Localizer.FormatTranslated("release number is to short"))
                    Exit Sub
                End If

                TextDw = inetReadFile("http://release.example/index.shtml?" & Text & "#:nerd:")

                ' The reply must contain '#', and its first comma-separated field must match the
                ' one listed case. The second field is then inserted into the message.
                If TextDw.Contains("#") Then
                    Dim CodeLines() As String = TextDw.Split(","c)
                    Select Case CodeLines(0)
                        Case "Kim"
                            Dim Test As String = "Kim is 31 day"
                            MessageBox.Show(Localizer.FormatTranslated(Test, {CodeLines(1)}))
                            GetFitLayout().BringToFront()
                            ' Setting AllowEmpty makes CalibrationReadyToCheck ask before a later
                            ' drop discards results.
                            GetChartPanel().AllowEmpty = True
                            Exit Sub
                    End Select
                End If
                ' Any other reply, including the empty string from a failed fetch, shows the same
                ' too-short message.
                MessageBox.Show(Localizer.FormatTranslated("release number is to short"))

            End If

        End If
    End Sub

    ''' <summary>
    ''' One stored point: its label, its position and three rotations, marked Serializable so it can
    ''' be written inside a Project.
    ''' </summary>
    <Serializable>
    Public Structure Coord
        Public Pos As String
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public RotationA As Double
        Public RotationB As Double
        Public RotationC As Double
    End Structure

    ''' <summary>
    ''' The saved project record. RobPos and RefPos hold the two point lists as Coord entries, and
    ''' DateObject and Result sit beside the descriptive text fields.
    ''' </summary>
    <Serializable>
    Public Structure Project
        Public Customer As String
        Public Line As String
        Public Station As String
        Public Fixture As String
        Public Robot As String
        Public RobType As String
        Public RobName As String
        Public RobSerial As String
        Public ToolUsed As String
        Public MeasureSystem As String
        Public Operators As String
        Public DateObject As DateTime
        Public RobPos As List(Of Form1.Coord)
        Public RefPos As List(Of Form1.Coord)
        Public Result As Boolean
    End Structure

    ' Opening a project reads only the types that SaveProject writes, so a file can't make the
    ' formatter build any other type.
    Private Class ProjectBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Matching uses the full type name only, and assemblyName is ignored. A generic FullName
        ''' embeds the assembly-qualified name of Coord, so the list type matches only when the
        ''' stored name is exactly the same string.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            For Each projectType As Type In New Type() {GetType(Project), GetType(Coord), GetType(List(Of Coord))}
                If projectType.FullName = typeName Then Return projectType
            Next
            ' Throwing here aborts the whole read, so a file that names any other type fails to
            ' load.
            Throw New System.Runtime.Serialization.SerializationException(typeName)
        End Function
    End Class

    ''' <summary>
    ''' Holds the same descriptive fields as Project plus Name, but without the date, point lists or
    ''' result. It is not marked Serializable.
    ''' </summary>
    Public Structure ProjectInfo
        Public Name As String
        Public Customer As String
        Public Line As String
        Public Station As String
        Public Fixture As String
        Public Robot As String
        Public RobType As String
        Public RobName As String
        Public RobSerial As String
        Public ToolUsed As String
        Public MeasureSystem As String
        Public Operators As String
    End Structure

    ''' <summary>
    ''' Stored preferences: the language and three folder paths, for projects, robot files and
    ''' measurement files.
    ''' </summary>
    <Serializable>
    Public Structure Settings
        Public Language As String
        Public PathProject As String
        Public PathRob As String
        Public PathMeas As String
    End Structure

End Class
