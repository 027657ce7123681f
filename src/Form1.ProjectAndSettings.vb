Imports System.IO
Imports System.Xml.Serialization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Function SerializeProjectInfo(ByVal e As List(Of ProjectInfo)) As String
        Dim xDoc As New Xml.XmlDocument
        Dim customTypes(0 To 0) As Type
        customTypes(0) = GetType(ProjectInfo)
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(List(Of ProjectInfo)), customTypes)
        Dim ms As New System.IO.MemoryStream

        Try
            serializer.Serialize(ms, e)
            ms.Position = 0
            xDoc.Load(ms)
            Return xDoc.InnerXml
        Catch ex As Exception

        Finally
            ms.Close()
            ms.Dispose()
        End Try
    End Function

    'Methode um einen XML-String wieder einzulesen und als Objekt auszugeben
    Private Function DeserializeProjectInfo(ByVal inXmlString As String) As List(Of ProjectInfo)
        Dim ReadList As New List(Of ProjectInfo)

        Dim customTypes(0 To 0) As Type
        customTypes(0) = GetType(ProjectInfo)
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(List(Of ProjectInfo)), customTypes)
        Dim r As System.Xml.XmlReader = System.Xml.XmlReader.Create(New System.IO.StringReader(inXmlString))
        Try
            ReadList = CType(serializer.Deserialize(r), List(Of ProjectInfo))
        Catch ex As Exception
            Throw

        Finally
            r.Close()
        End Try

        Return ReadList
    End Function

#Region "Open and Save of projects"
    Private Sub OnLoadLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ApplyDefaults()
    End Sub

    Private Sub OnOpenRobotLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        CaptureDefaults()
    End Sub

    Private Sub SelectRobot(ByVal sInputXmlFile As String)
        Try
            If sInputXmlFile <> String.Empty AndAlso sInputXmlFile IsNot Nothing Then
                'Datei soll die aktuelle sein, daher abspeichern
                Me.RobotModel = sInputXmlFile
                'Gewünschtes item in der Menu checken
                Dim MenuName As String = My.Resources.str24 & Me.RobotModel
                Dim MenuControl As RadioButton = CType(Me.GetOptionsFlow.Controls(MenuName), RadioButton)
                MenuControl.Checked = True

            End If
        Catch ex As Exception

        End Try
    End Sub

    'Link save project is clicked
    Private Sub OnSaveLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        SaveProject(Me.ReportPath)
    End Sub

    Private Sub OnOpenButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BrowseOpenProject()
    End Sub

    Private Sub BrowseOpenProject()
        Dim OpenFile As New OpenFileDialog
        With OpenFile
            .Filter = Localizer.Translate(My.Resources.str18)
            .FilterIndex = 0
            .Multiselect = False
            .InitialDirectory = Me.ExportDirectory
            .Title = Localizer.Translate(StringTable.abr(534145734))
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            'Neues Verzeichnis speichern
            Me.ExportDirectory = Path.GetDirectoryName(.FileName)
            LoadProject(.FileName)
        End With
    End Sub

    Private Sub LoadProject(ByVal sFilePath As String)

        Dim file As Stream = Nothing
        Try
            file = New FileStream(sFilePath, FileMode.Open)
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' Only the types a project file holds are read.
            bf.Binder = New ProjectBinder
            file = New System.IO.Compression.GZipStream(file, System.IO.Compression.CompressionMode.Decompress)

            Me.ProjectAct = CType(bf.Deserialize(file), Project)
            file.Close()

            Me.GetInputBox.Text = Me.ProjectAct.Customer
            Me.GetNoteBox.Text = Me.ProjectAct.Fixture
            Me.GetOutputBox.Text = Me.ProjectAct.Line
            Me.txtFAxMeasSystem.Text = Me.ProjectAct.MeasureSystem
            Me.GetThresholdBox.Text = Me.ProjectAct.Operators
            Me.GetScaleBox.Text = Me.ProjectAct.RobName
            SelectRobot(Me.ProjectAct.Robot)
            Me.GetOffsetBox.Text = Me.ProjectAct.RobSerial
            Me.Selector1.Text = Me.ProjectAct.RobType
            Me.GetParameterBox.Text = Me.ProjectAct.Station
            Me.GetLimitBox.Text = Me.ProjectAct.ToolUsed
            Me.DatePicker1.Value = Me.ProjectAct.DateObject

            Me.GetHistoryList.Items.Clear()
            For Each RobData As Coord In Me.ProjectAct.RobPos
                Me.AddMeasurementRow(RobData.Pos, RobData.X, RobData.Y, RobData.Z, RobData.RotationA, RobData.RotationB, RobData.RotationC)
            Next

            Me.GetResultList.Items.Clear()
            For Each RefData As Coord In Me.ProjectAct.RefPos
                Me.AddSummaryRow(RefData.Pos, RefData.X, RefData.Y, RefData.Z)
            Next

            Me.ReportPath = sFilePath

            Call UpdateTitle()

            Me.GetDataSource.ShowPage(Me.GetSidePanel, False)
            ResetCalibrationListViews()
            If Me.ProjectAct.Result Then
                Me.GetFitLayout.BringToFront()
                Me.GetChartPanel.AllowEmpty = True
            End If
            Me.LinkSaveProject.Enabled = True
            Me.LinkSaveProjectAs.Enabled = True

        Catch ex As Exception
            If file IsNot Nothing Then file.Close()
            ResetProject()
            MessageBox.Show(My.Resources.str77, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub SaveProject(ByVal sFilePath As String)

        Dim file As Stream = Nothing
        Try
            If sFilePath.StartsWith(My.Resources.str83) Then
                BrowseSaveProject()
                Exit Sub
            End If

            file = New FileStream(sFilePath, FileMode.Create)
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            file = New System.IO.Compression.GZipStream(file, System.IO.Compression.CompressionMode.Compress)

            Me.ProjectAct.Customer = Me.GetInputBox.Text
            Me.ProjectAct.Fixture = Me.GetNoteBox.Text
            Me.ProjectAct.Line = Me.GetOutputBox.Text
            Me.ProjectAct.MeasureSystem = Me.txtFAxMeasSystem.Text
            Me.ProjectAct.Operators = Me.GetThresholdBox.Text
            Me.ProjectAct.RobName = Me.GetScaleBox.Text
            Me.ProjectAct.Robot = Me.RobotModel
            Me.ProjectAct.RobSerial = Me.GetOffsetBox.Text
            Me.ProjectAct.RobType = Me.Selector1.Text
            Me.ProjectAct.Station = Me.GetParameterBox.Text
            Me.ProjectAct.ToolUsed = Me.GetLimitBox.Text
            Me.ProjectAct.DateObject = Me.DatePicker1.Value
            Me.ProjectAct.RobPos = New List(Of Coord)
            Me.ProjectAct.RefPos = New List(Of Coord)
            Me.ProjectAct.RobPos.Clear()
            For Each itItem As ListViewItem In Me.GetHistoryList.Items
                Dim RobData As New Coord
                RobData.Pos = itItem.Text
                RobData.X = CDbl(itItem.SubItems(7).Text)
                RobData.Y = CDbl(itItem.SubItems(8).Text)
                RobData.Z = CDbl(itItem.SubItems(9).Text)
                RobData.RotationA = CDbl(itItem.SubItems(10).Text)
                RobData.RotationB = CDbl(itItem.SubItems(11).Text)
                RobData.RotationC = CDbl(itItem.SubItems(12).Text)
                Me.ProjectAct.RobPos.Add(RobData)

            Next
            Me.ProjectAct.RefPos.Clear()
            For Each itItem As ListViewItem In Me.GetResultList.Items
                Dim RefData As New Coord
                RefData.Pos = itItem.Text
                RefData.X = CDbl(itItem.SubItems(4).Text)
                RefData.Y = CDbl(itItem.SubItems(5).Text)
                RefData.Z = CDbl(itItem.SubItems(6).Text)
                Me.ProjectAct.RefPos.Add(RefData)
            Next

            Me.ProjectAct.Result = Me.GetChartPanel.AllowEmpty

            bf.Serialize(file, Me.ProjectAct)

            file.Close()

            Me.ReportPath = sFilePath

            Call UpdateTitle()

        Catch ex As Exception
            If file IsNot Nothing Then file.Close()
            MessageBox.Show(My.Resources.str77, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub BrowseSaveProject()
        Dim SaveFile As New SaveFileDialog
        With SaveFile
            .Filter = Localizer.Translate(My.Resources.str18)
            .FilterIndex = 0
            .InitialDirectory = Me.ExportDirectory
            .Title = Localizer.Translate(My.Resources.str84)
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            'Neues Verzeichnis speichern
            Me.ExportDirectory = Path.GetDirectoryName(.FileName)
            SaveProject(.FileName)
        End With
    End Sub

    'Anzeige Arbeiten mit Programm auf der Titelleiste
    Private Sub UpdateTitle()
        If Me.ReportPath.StartsWith(My.Resources.str83) = True Then
            Me.GetDataSource.Title = Me.ReportPath & My.Resources.str78 & Me.ProductName & My.Resources.str52 & Me.ProductVersion

        Else

            Me.GetDataSource.Title = Path.GetFileNameWithoutExtension(Me.ReportPath) & My.Resources.str78 & Me.ProductName & My.Resources.str52 & Me.ProductVersion
        End If

    End Sub

    Private Sub OnEditLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ResetCalibrationFields()
    End Sub

    Private Sub OnBrowseSaveLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Call BrowseSaveProject()
    End Sub

#End Region

#Region "Schliessen der Messung"
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call SaveSettings()
        End
    End Sub
#End Region

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Localizer.Reset()

        'Settings laden
        Call LoadSettings()
        Call AppendStartupLog()

        'Titelleiste einstellen
        Me.GetDataSource.Title = StringTable.abr(534145305) & Me.ProductName & My.Resources.str52 & Me.ProductVersion

        AddHandler Me.GetSidePanel.LinkActivated, AddressOf ValidateBeforePrint

        If Me._appSettings.Language = String.Empty Then
            Me.GetDataSource.ShowPage(Me.wpLanguage, False)
        Else
            Select Case Me._appSettings.Language
                Case My.Resources.SubLanguage_English

                    Localizer.CurrentLanguage = Localizer.DisplayLanguage.Eng
                    Me.Selector2.SelectedIndex = 1

                Case My.Resources.SubLanguage_German

                    Localizer.CurrentLanguage = Localizer.DisplayLanguage.Ger
                    Me.Selector2.SelectedIndex = 0

            End Select

            'Translate method updaten
            Localizer.TranslateControls(Me, True)

            Me.GetDataSource.ShowPage(Me.wpStart, False)
        End If


        'Jetzt lizenzcounter starten
        Me.Lic = New LicenseCounter
        AddHandler Me.Lic.DongleHasChanged, AddressOf OnDongleChanged

    End Sub

    'New dongle inserted
    Private Sub OnDongleChanged(ByVal iTime As Integer, ByVal iDonID As Integer, ByVal sUp As String)
        Me.Invoke(New DongleUpdateHandler(AddressOf UpdateLicenseDisplay), New Object() {iTime, iDonID, sUp})
    End Sub

    Private Sub UpdateLicenseDisplay(ByVal iTime As Integer, ByVal iDonID As Integer, ByVal sUp As String)
        Me.txtFActDemoDayCount.Text = iDonID.ToString
        If iTime > 0 Then
            'Dongle ID einsetzen
            Me.Input16.Text = iTime.ToString

            FormLicenseUpgrade.TxtDongleId.Text = iTime.ToString
            FormLicenseUpgrade.TxtUpgradeId.Text = sUp
            FormLicenseUpgrade.TxtUpgradeCode.Text = sUp
            FormLicenseUpgrade.sDongleId = iTime.ToString
            FormLicenseUpgrade.sUpgradeId = sUp


            If sUp <> String.Empty Then

                Me.btPropertiesSend.Enabled = True

                Me.btListServer.Enabled = True

                Me.lStatMesCountValue.Text = Localizer.FormatTranslated(My.Resources.str40, New String() {CStr(iDonID)})

                Dim fetchUpgrade As FetchUpgradeHandler = New FetchUpgradeHandler(AddressOf FetchUpgradeInfo)
                fetchUpgrade.BeginInvoke(AddressOf RefreshUpgradeStatus, Nothing)

            Else

                Me.lStatMesCountValue.Text = Localizer.FormatTranslated(My.Resources.str10, Nothing)

                'Der Reinstallationsbutton muss deaktiviert werden
                Me.btListServer.Enabled = False

                Me.txtUpgradeNumber.Text = StringTable.abr(534145898)

            End If

            'Counter anzeigen
            If iDonID > 0 Then
                Me.ActionButton1.SetDescription(Localizer.FormatTranslated(My.Resources.str26, New String() {CStr(iDonID)}))
                Me.ActionButton1.Enabled = True
            Else
                Me.ActionButton1.SetDescription(Localizer.FormatTranslated(My.Resources.str42, Nothing))
                Me.ActionButton1.Enabled = False
            End If
            LogLine("DongleID: " & CStr(iTime) & ", UpgradeCounter: " & CStr(iDonID) & ", Upgradenumber: " & sUp)
        Else 'Dongle ID löschen
            Me.Input16.Text = String.Empty
            Me.txtUpgradeNumber.Text = String.Empty
            Me.lUpgradeStatus.Text = String.Empty

            FormLicenseUpgrade.TxtDongleId.Text = String.Empty
            FormLicenseUpgrade.TxtUpgradeId.Text = String.Empty
            FormLicenseUpgrade.sDongleId = String.Empty
            FormLicenseUpgrade.sUpgradeId = String.Empty
            FormLicenseUpgrade.TxtUpgradeCode.Text = String.Empty
            Me.btPropertiesSend.Enabled = False
            Me.btListServer.Enabled = False
            Me.ActionButton1.SetDescription(Localizer.FormatTranslated(My.Resources.str2, Nothing))
            Me.ActionButton1.Enabled = False
            Me.lStatMesCountValue.Text = Localizer.FormatTranslated(My.Resources.str48, Nothing)
            Me.LogLine("No dongle inserted or dongle is invalid")
        End If


    End Sub

    Private Sub FetchUpgradeInfo()
        Me._logFilePath = inetReadFile(StringTable.abr(534145225) & Me.Input16.Text & StringTable.abr(534146845))
    End Sub

    Private Sub ShowUpgradeStatus()
        Try
            Select Case Me._logFilePath
                Case StringTable.abr(534146865)
                    Me.lUpgradeStatus.Text = Localizer.FormatTranslated(StringTable.abr(534146853), Nothing)
                Case StringTable.abr(534146904)
                    Me.lUpgradeStatus.Text = Localizer.FormatTranslated(StringTable.abr(534146890), Nothing)
                Case String.Empty
                    Me.lUpgradeStatus.Text = Localizer.FormatTranslated(StringTable.abr(534146919), Nothing)
                Case Else
                    Try
                        Dim sParts() As String = Me._logFilePath.Split(";"c)
                        Me.txtUpgradeNumber.Text = CStr(CInt(sParts(0)))
                        Me.lUpgradeStatus.Text = Localizer.FormatTranslated(StringTable.abr(534147009), New String() {sParts(1)})
                    Catch exInner As Exception
                        Me.txtUpgradeNumber.Text = StringTable.abr(534145898)
                    End Try
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RefreshUpgradeStatus()
        Try
            Me.Invoke(New ShowUpgradeStatusHandler(AddressOf ShowUpgradeStatus), Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ValidateBeforePrint(ByVal sender As Object, ByVal e As CancelableEventArgs)
        If Not Me.GetOptionRadioA.Checked AndAlso Not Me.GetOptionRadioB.Checked AndAlso Not Me.GetOptionRadioC.Checked AndAlso Not Me.GetOptionRadioD.Checked Then
            MessageBox.Show(Localizer.Translate(StringTable.abr(534147041)), String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        If Me.GetScaleBox.Text = String.Empty Then
            MessageBox.Show(Localizer.Translate(StringTable.abr(534146619)), String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub OnPlaceholderClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    'Fügt das Klick-Ergebnis in die Zwischenablage hinzu
    Private Sub CopyHeaderToClipboard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sData As String
        sData = Me.Input6.Text & vbTab & Me.Input7.Text & vbTab &
            Me.Input8.Text & vbTab & Me.Input9.Text & vbTab & Me.Input15.Text & vbTab & Me.Input10.Text
        Clipboard.SetText(sData)
    End Sub

    Private Sub CopyRobotInfoToClipboard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sData As String
        sData = Me.GetSlopeBox.Text & vbTab & Me.GetInterceptBox.Text & vbTab & Me.txtRobZR.Text & vbTab & Me.txtRefXR.Text & vbTab & Me.Input3.Text & vbTab & Me.Input4.Text
        Clipboard.SetText(sData)

    End Sub

    Private Sub CopyStationInfoToClipboard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sData As String
        sData = Me.txtXTE.Text & vbTab & Me.txtYTE.Text & vbTab & Me.GetErrorValueBox.Text
        Clipboard.SetText(sData)
    End Sub

    Private Sub CopyTextToClipboard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sdata = Me.Input14.Text
        Clipboard.SetText(sdata)
    End Sub

    Private Sub CopyPosToClipboard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sData As String = Me.Input13.Text
        Clipboard.SetText(sData)
    End Sub

#Region "Einstellung Sprache"
    Private Sub SelectLanguageSecond(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Localizer.CurrentLanguage = Localizer.DisplayLanguage.Ger
        Localizer.TranslateControls(Me, True)
        Me.GetDataSource.ShowPage(Me.wpStart, False)
    End Sub


    Private Sub SelectLanguageFirst(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Localizer.CurrentLanguage = Localizer.DisplayLanguage.Eng
        Localizer.TranslateControls(Me, True)
        Me.GetDataSource.ShowPage(Me.wpStart, False)
    End Sub
#End Region

#Region "Wichtige Einstellungen"

    'Die aktuellen Einstellungen speichern
    Private Sub SaveSettings()

        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(Me._licenseFilePath)) Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(Me._licenseFilePath))
        End If

        'die Xml-Datei erstellen
        Dim writer As New System.IO.StreamWriter(Me._licenseFilePath)
        Dim _xs As New XmlSerializer(Me._appSettings.GetType)

        'Spezial-Elemente, welche noch nicht Serialisiert sind behandeln
        Select Case Localizer.CurrentLanguage
            Case Localizer.DisplayLanguage.Eng
                Me._appSettings.Language = My.Resources.SubLanguage_English
            Case Localizer.DisplayLanguage.Ger
                Me._appSettings.Language = My.Resources.SubLanguage_German

        End Select

        'Das File speichern
        _xs.Serialize(writer, Me._appSettings)
        writer.Close()

    End Sub

    'Einstellungen laden
    Private Sub LoadSettings()
        If System.IO.File.Exists(Me._licenseFilePath) = False Then Exit Sub

        Dim reader As New System.IO.StreamReader(Me._licenseFilePath)
        Dim _xs As New XmlSerializer(Me._appSettings.GetType)
        Try
            Me._appSettings = CType(_xs.Deserialize(reader), Settings)
        Catch ex As InvalidOperationException
            ' A file that can't be read leaves the defaults, as on a first start.
        Finally
            reader.Close()
        End Try

    End Sub

    Private Sub AppendStartupLog()
        Try
            System.IO.File.AppendAllText(Me.SourceFilePath, CryptStr(StringTable.abr(534146631) & Now.ToString) & StringTable.abr(534146657))
        Catch ex As Exception

        End Try
    End Sub

    'Neue Zeile in die Protokoll-Datei schreiben
    Public Sub LogLine(ByVal sTxt As String)
        Try
            sTxt = CryptStr(TimeOfDay & "   " & sTxt)
            Dim sw As StreamWriter = File.AppendText(SourceFilePath)
            sw.WriteLine(sTxt)
            sw.Flush()
            sw.Close()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
#End Region

#Region "wichtige Einstellungen - Language, Rev-Nummer"

    'Die Sprache beim Laden der Form einstellen (kommt von Einstellungsdatei)
    Private Sub OnLanguageComboLoaded(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Ausgangswert definieren
        Select Case Localizer.CurrentLanguage
            Case Localizer.DisplayLanguage.Eng
                Me.Selector2.SelectedIndex = 1
            Case Localizer.DisplayLanguage.Ger
                Me.Selector2.SelectedIndex = 0
        End Select
        'Eventhandler setzen, da beim Festlegen des Index ein Eventhandler aufgerufen wurde.
        AddHandler Me.Selector2.SelectedIndexChanged, AddressOf ApplyLanguageSelection
        Me.GetDataSource.ShowPage(Me.wpConfig, False)

    End Sub

    Private Sub ApplyLanguageSelection()
        Select Case Me.Selector2.SelectedIndex
            Case 0
                Localizer.CurrentLanguage = Localizer.DisplayLanguage.Ger
            Case 1
                Localizer.CurrentLanguage = Localizer.DisplayLanguage.Eng
        End Select
        Call Localizer.TranslateControls(Me, True)
    End Sub


#End Region

    Private Sub OnPanelVisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.wpStart.Visible = True AndAlso Me.ReportPath <> String.Empty Then Me.wpStart.AllowEmpty = True

    End Sub

    Private Sub OnSaveAsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call BrowseSaveProject()
    End Sub

    Private Sub OnSaveCurrentClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveProject(Me.ReportPath)
    End Sub

#Region "Send email"

    'Neue email-Nachricht erstellen
    Public Sub NeueNachricht(ByVal sRecipient As String, Optional ByVal sSubject As String = "", Optional ByVal sBody As String = "")
        Dim sData As String
        If sSubject.Length > 0 Then AppendMailText(sData, My.Resources.str32 & sSubject)
        If sBody.Length > 0 Then AppendMailText(sData, My.Resources.str33 & sBody.Replace(My.Resources.str23, My.Resources.str34).Replace((My.Resources.str70), My.Resources.str35))

        Process.Start(My.Resources.str36 & sRecipient & sData)
    End Sub

    'Text zum Anhang in Messagebody addieren mit kleinen Ausnahmen
    Private Sub AppendMailText(ByRef sData As String, ByVal sNew As String)
        If sData = String.Empty Then
            sData = My.Resources.str37 & sNew
        Else
            sData &= My.Resources.str38 & sNew
        End If
    End Sub

#End Region

    Private Sub OnRemoveRobPosClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not CalibrationReadyToCheck() Then Exit Sub
        Do While Me.GetHistoryList.SelectedItems.Count > 0
            Me.GetHistoryList.Items.Remove(Me.GetHistoryList.SelectedItems(0))
        Loop
        ResetCalibrationListViews()
    End Sub

    Private Sub OnClearRobPosClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not CalibrationReadyToCheck() Then Exit Sub
        Me.GetHistoryList.Items.Clear()
        ResetCalibrationListViews()
    End Sub

    Private Sub OnRemoveRefPosClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not CalibrationReadyToCheck() Then Exit Sub
        Do While Me.GetResultList.SelectedItems.Count > 0
            Me.GetResultList.Items.Remove(Me.GetResultList.SelectedItems(0))
        Loop
        ResetCalibrationListViews()
    End Sub

    Private Sub OnClearRefPosClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not CalibrationReadyToCheck() Then Exit Sub
        Me.GetResultList.Items.Clear()
        ResetCalibrationListViews()
    End Sub

    Private Sub OnPrintPreviewClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ppv As New CoolPrintPreviewDialog
        Dim pr As New System.Drawing.Printing.PrintDocument
        AddHandler pr.PrintPage, AddressOf DrawPrintPage
        Dim printMargins As New System.Drawing.Printing.Margins(40, 40, 40, 78)
        pr.DefaultPageSettings.Margins = printMargins
        ppv.Document = pr
        ppv.ShowDialog(Me)
        ppv.Dispose()
        pr.Dispose()
    End Sub
End Class
