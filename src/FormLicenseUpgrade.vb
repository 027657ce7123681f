''' <summary>
''' Runs a wizard dialog that adds dongle licenses either offline, by checking an upgrade code the
''' user types, or online, by asking a server how many licenses are available and then downloading
''' an upgrade code. The shared fields sDongleId, sLicenses and sUpgradeId must be set before the
''' form is shown, because the online requests build their query strings from them. Shown wires the
''' wizard pages' LinkActivated events to the handlers and FormClosing detaches them again. Each
''' online step runs its server call on a thread-pool thread through delegate BeginInvoke, and its
''' callback uses Invoke to get back to the UI thread, passing the reply through a shared string
''' field. Both paths hand the final code to Form1.Lic.UpgradeCounter and report the two counts it
''' returns.
''' </summary>
Public Class FormLicenseUpgrade
    ''' <summary>
    ''' Taken from the third field of the availability reply in inetLicStop; read only by the
    ''' pool-transfer help message.
    ''' </summary>
    Dim iLicensesAvailableMax As Integer = 0

    ''' <summary>
    ''' Written on the worker thread by inetLicConnect and read on the UI thread by inetLicStop;
    ''' being Shared, one value serves every instance of the form.
    ''' </summary>
    Private Shared sResultDongleId As String = String.Empty
    ''' <summary>
    ''' Emptied before each download, written on the worker thread by inetLicDownload and read by
    ''' inetLicDownloadDoneThread.
    ''' </summary>
    Private Shared sResultDownload As String = String.Empty

    ''' <summary>
    ''' Bei Aufruf des Fensters wird die Dongle ID und die Request Nummer von der Form 1 übergeben
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared sDongleId As String = String.Empty
    ''' <summary>
    ''' Sent as the Nr query parameter; sUpgradeId below is sent as UpgradeNR on download.
    ''' </summary>
    Public Shared sLicenses As String = String.Empty
    Public Shared sUpgradeId As String = String.Empty

    ''' <summary>
    ''' These two properties expose designer controls to callers outside the form under different
    ''' names.
    ''' </summary>
    Friend ReadOnly Property TxtDongleId As TextBox
        Get
            Return Me.TxtDongleNo
        End Get
    End Property

    Friend ReadOnly Property TxtUpgradeCode As TextBox
        Get
            Return Me.TxtUpgradeId2
        End Get
    End Property

    ''' <summary>
    ''' Shows the first offline page and resets the Next caption, which showWaitCursorLicUp replaces
    ''' with a wait text.
    ''' </summary>
    Private Sub stopUpgrade(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLuStartOffline1.Click
        WcLicenseUpgrade.ShowPage(WpLuOffline1, False)
        Me.WcLicenseUpgrade.NextButtonText = Localizer.FormatTranslated("BTN_NEXT", Nothing)

    End Sub
    ''' <summary>
    ''' Only relabels the Next button; it leaves e.Cancel alone, so the wizard moves on.
    ''' </summary>
    Private Sub showWaitCursorLicUp(ByVal sender As Object, ByVal e As CancelableEventArgs)
        Me.WcLicenseUpgrade.NextButtonText = Localizer.FormatTranslated("LU_PLEASEWAIT", Nothing)

    End Sub
    ''' <summary>
    ''' UpgradeCounter fills requestnr and licsAvail by reference; on success the message shows
    ''' requestnr and their sum, e.g. requestnr 5 and licsAvail 10 give 15. On failure e.Cancel
    ''' keeps the wizard on this page so the user can retype the code.
    ''' </summary>
    Private Sub checkUpgradeCode(ByVal sender As Object, ByVal e As CancelableEventArgs)
        Form1.LogLine("I got this upgrading id : " & Me.TxtUpgradeId.Text & " and upgrade code : " & Me.TxtLuUpgradeCode.Text & "-")
        Dim licsAvail As Integer
        Dim requestnr As Integer
        If Form1.Lic.UpgradeCounter(Me.TxtLuUpgradeCode.Text, requestnr, licsAvail) Then
            MessageBox.Show(Localizer.FormatTranslated("LU_UPGRADE_NOLICS_1", New String() {CStr(requestnr), CStr(licsAvail + requestnr)}), Localizer.FormatTranslated("DUALLIC_LICENSE_UPGRADE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Form1.AuthKey.Text = String.Empty
            Form1.LogLine("Upgrade with code " & licsAvail & " -> added " & requestnr & " licenses successfully. Current upgrade NR is: " & licsAvail + requestnr)
        Else
            MessageBox.Show(Localizer.FormatTranslated("LU_WRONGCODE", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Form1.LogLine("DUALLIC_NEGATIVERESULT_TITLE")
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Detaches the three handlers that Shown attaches, so an instance shown again gets each
    ''' handler once rather than twice.
    ''' </summary>
    Private Sub processUpgradeCode(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RemoveHandler Me.WpLuOffline1.LinkActivated, AddressOf showWaitCursorLicUp
        RemoveHandler Me.WpLuOffline2.LinkActivated, AddressOf checkUpgradeCode
        RemoveHandler Me.WpLuOnline.LinkActivated, AddressOf btnLuStartOnline_Click

    End Sub

    Private Sub removehelpAUTO(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Builds a message containing the dongle ID, upgrade ID and requested count; any exception
    ''' from Form1.NeueNachricht is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub btnCreateUpgradeEmailAuto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCreateUpgradeEmailAuto.Click
        Try
            Form1.NeueNachricht("support@vendor.example", "License upgrade request", "Dongle ID: " & Me.TxtDongleNo.Text & " / Upgrade ID: " & Me.TxtUpgradeId.Text & " / Licenses: " & Me.NumOfflineRequest.Value & ".")
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Private Sub btnLuStartOffline2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLuStartOffline2.Click
        WcLicenseUpgrade.ShowPage(WpLuOffline2, False)
    End Sub

    ''' <summary>
    ''' Translation runs here, after the controls exist; the handlers are attached only after the
    ''' start page is shown.
    ''' </summary>
    Private Sub FormLicenseUpgrade_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Localizer.TranslateControls(Me, True)
        Me.Text = Localizer.FormatTranslated("DUALLIC_LICENSE_UPGRADE", Nothing)
        Me.WcLicenseUpgrade.Title = Localizer.FormatTranslated("DUALLIC_LICENSE_UPGRADE", Nothing)
        Me.WcLicenseUpgrade.ShowPage(WpLuStart, False)
        AddHandler Me.WpLuOffline1.LinkActivated, AddressOf showWaitCursorLicUp
        AddHandler Me.WpLuOffline2.LinkActivated, AddressOf checkUpgradeCode
        AddHandler Me.WpLuOnline.LinkActivated, AddressOf btnLuStartOnline_Click

    End Sub

    ''' <summary>
    ''' Opening the online page immediately starts the availability query.
    ''' </summary>
    Private Sub btnAutoUpgrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLuStartOnline.Click
        Me.WcLicenseUpgrade.ShowPage(WpLuOnline, False)
        clearUpgrade()
    End Sub
    ''' <summary>
    ''' Puts the online page into a waiting state: with AllowEmpty false and the counter disabled
    ''' the user cannot continue until inetLicStop reports at least one license. BeginInvoke then
    ''' runs inetLicConnect on a thread-pool thread and calls inetLicConnectThread when it finishes,
    ''' through VB's relaxed conversion to AsyncCallback.
    ''' </summary>
    Private Sub clearUpgrade()
        Me.TxtLicOnline.Text = String.Empty
        Me.TxtLuPoolName.Text = String.Empty
        Me.TxtLicToday.Text = String.Empty
        Me.WpLuOnline.AllowEmpty = False

        Me.NumLicDownload.Enabled = False
        Me.BtnLuHelpPoolLic.Enabled = False
        Me.BtnLuHelpLicToday.Enabled = False

        Me.NumLicDownload.Minimum = 0
        Me.NumLicDownload.Value = 0

        Me.NumLicDownload.Focus()

        PBar.Visible = True
        LblOnlineProgress.Visible = True

        Dim w As New ReadOnlineLicenseDelegate(AddressOf inetLicConnect)
        w.BeginInvoke(AddressOf inetLicConnectThread, Nothing)
    End Sub
    ''' <summary>
    ''' Die Verbindung zum Vertriebsportal wird hergestellt
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub inetLicConnect()
        Dim sResultNrAvail As String = Form1.inetReadFile("GetLicenses.php?DongleID=" & sDongleId & "&Nr=" & sLicenses)
        ' The reply is either one of the error words inetLicStop checks for or a
        ' semicolon-separated list of values.
        sResultDongleId = Form1.inetReadFile("GetLicenses.php?DongleID=" & sDongleId & "&Avail=1")

    End Sub
    ''' <summary>
    ''' Runs on the pool thread; Invoke moves inetLicStop onto the UI thread because controls may
    ''' only be changed there. An exception from Invoke is discarded.
    ''' </summary>
    Private Sub inetLicConnectThread()
        Try
            ' Calls the other one...
            Me.Invoke(New ApplyOnlineInfoDelegate(AddressOf inetLicStop), Nothing)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub inetLicStop()
        Try
            Dim sPoolName As String = String.Empty

            PBar.Visible = False

            LblOnlineProgress.Visible = False

            Form1.LogLine("Response from server : " & sResultDongleId & "-")

            ' Three replies end the dialog: DB_CONNECTION, HACK_ATTEMPTED and an empty string;
            ' each shows an error, logs and closes the form.
            Select Case sResultDongleId
                Case "DB_CONNECTION" : MessageBox.Show(Localizer.FormatTranslated("SERVER_DBERROR", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Form1.LogLine("Server reports DB failure, please try again later ... ")
                    Me.Close()
                    Exit Sub
                Case "HACK_ATTEMPTED" : MessageBox.Show(Localizer.FormatTranslated("SERVER_HACKDETECTED", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Form1.LogLine("Server reports internal error, try again later or contact support@vendor.example ...")
                    Me.Close()
                    Exit Sub
                Case String.Empty : MessageBox.Show(Localizer.FormatTranslated("SERVER_UNKOWNERR", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Form1.LogLine("Server reports internal error, try again later or contact support@vendor.example ...")
                    Me.Close()
                    Exit Sub
            End Select

            Dim sValues() As String
            Dim l_iLicensesAvailable As Integer
            Dim iLicensesAvailableTotal As Integer
            Try
                ' Field 0 is the available count, 1 the pool name, 2 the value kept for the help
                ' message, 3 the total. The Integer assignments rely on implicit string
                ' conversion, so a reply with fewer than four fields or a non-numeric field falls
                ' into the Catch. Example: "12;Main;3;8" gives 12, "Main", 3 and 8.
                sValues = sResultDongleId.Split(";"c)
                l_iLicensesAvailable = sValues(0)
                sPoolName = sValues(1)
                iLicensesAvailableTotal = sValues(3)
                iLicensesAvailableMax = sValues(2)
            Catch ex As Exception
                MessageBox.Show(Localizer.FormatTranslated("SERVER_UNKOWNERR", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Form1.LogLine("Server reports internal error, try again later or contact support@vendor.example ...")
                Me.Close()
                Exit Sub
            End Try

            Me.BtnLuHelpPoolLic.Enabled = True
            Me.BtnLuHelpLicToday.Enabled = True
            Me.TxtLuPoolName.Text = sPoolName
            Me.TxtLicOnline.Text = l_iLicensesAvailable
            Me.TxtLicToday.Text = iLicensesAvailableTotal

            ' The download limit is the smaller of the two counts; with 12 available and 8 total
            ' the limit is 8. The text boxes above still show the unclamped values.
            If iLicensesAvailableTotal < l_iLicensesAvailable Then l_iLicensesAvailable = iLicensesAvailableTotal

            ' At zero or below the counter stays disabled and AllowEmpty stays false from
            ' clearUpgrade, so the page cannot be left forward.
            If l_iLicensesAvailable > 0 Then
                Me.NumLicDownload.Maximum = l_iLicensesAvailable
                ' Value was 0 from clearUpgrade, so raising Minimum to 1 lifts Value to 1.
                Me.NumLicDownload.Minimum = 1
                Me.WpLuOnline.AllowEmpty = True
                Me.NumLicDownload.Enabled = True
                Me.NumLicDownload.Focus()
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Cancel is set first, so the wizard never advances from this page; the form closes only when
    ''' inetLicDownloadDoneThread gets a valid code. Answering No leaves everything unchanged.
    ''' </summary>
    Private Sub btnLuStartOnline_Click(ByVal sender As System.Object, ByVal e As CancelableEventArgs)
        e.Cancel = True
        Dim sMessage As String = "Do you really want to download licenses from the services portal ? : {0}"

        If MessageBox.Show(Localizer.FormatTranslated(sMessage, New String() {Me.NumLicDownload.Value.ToString}), Localizer.FormatTranslated("DUALLIC_LICENSE_UPGRADE", Nothing), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Me.TxtLicOnline.Text = String.Empty
        Me.TxtLicToday.Text = String.Empty

        ' If inetLicDownload throws before assigning, the callback still runs and sees this empty
        ' string, which takes the unknown-error branch.
        sResultDownload = String.Empty

        Me.WpLuOnline.AllowEmpty = False
        Me.NumLicDownload.Enabled = False

        PBar.Visible = True
        LblOnlineProgress.Visible = True

        Dim w As New ReadUpgradeResponseDelegate(AddressOf inetLicDownload)
        w.BeginInvoke(AddressOf inetLicDownloadDone, Nothing)

    End Sub
    Private Sub inetLicDownload()
        Dim sResultNrAvail As String = Form1.inetReadFile("GetLicenses.php?DongleID=" & sDongleId & "&Nr=" & sLicenses)
        ' The server's reply to this request is handled as an upgrade code.
        sResultDownload = Form1.inetReadFile("GetLicensesFromDongle.php?DongleID=" & sDongleId & "&UpgradeNR=" & sUpgradeId & "&upgPool=" & Me.NumLicDownload.Value.ToString)

    End Sub

    ''' <summary>
    ''' Same pattern as inetLicConnectThread: marshals inetLicDownloadDoneThread onto the UI thread
    ''' and discards exceptions.
    ''' </summary>
    Private Sub inetLicDownloadDone()
        ' Only calls the other one...
        Try
            Me.Invoke(New ApplyUpgradeResultDelegate(AddressOf inetLicDownloadDoneThread), Nothing)

        Catch ex As Exception
        End Try

    End Sub
    Private Sub inetLicDownloadDoneThread()
        Try
            PBar.Visible = False
            LblOnlineProgress.Visible = False

            Form1.LogLine("Server response : " & sResultDownload & "-")


            ' Same three error replies as in inetLicStop, each closing the form.
            Select Case sResultDownload
                Case "DB_CONNECTION" : MessageBox.Show(Localizer.FormatTranslated("SERVER_DBERROR", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Form1.LogLine("Server reports DB failure, please try again later ... ")
                    Me.Close()
                    Exit Sub
                Case "HACK_ATTEMPTED" : MessageBox.Show(Localizer.FormatTranslated("SERVER_HACKDETECTED", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Form1.LogLine("Server reports internal error, try again later or contact support@vendor.example ...")
                    Me.Close()
                    Exit Sub
                Case String.Empty : MessageBox.Show(Localizer.FormatTranslated("SERVER_UNKOWNERR", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Form1.LogLine("Server reports internal error, try again later or contact support@vendor.example ...")
                    Me.Close()
                    Exit Sub
            End Select
            Form1.LogLine("I got this upgrading id : " & sUpgradeId & " and upgrade code : " & sResultDownload & "-")
            Dim iUpgradeCount As Integer
            Dim iLicensesAvailable As Integer
            ' The reply is checked exactly like a code typed on the offline page; on success the
            ' counts are reported and the form closes, otherwise it stays open.
            If Form1.Lic.UpgradeCounter(sResultDownload, iUpgradeCount, iLicensesAvailable) Then
                MessageBox.Show(Localizer.FormatTranslated("LU_UPGRADE_NOLICS_1", New String() {CStr(iUpgradeCount), CStr(iLicensesAvailable + iUpgradeCount)}), Localizer.FormatTranslated("DUALLIC_LICENSE_UPGRADE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Form1.AuthKey.Text = String.Empty
                Form1.LogLine("Server upgrade with code " & iLicensesAvailable & " -> added " & iUpgradeCount & " licenses successfully. Current upgrade NR is: " & iLicensesAvailable + iUpgradeCount)
                Me.Close()

            Else
                MessageBox.Show(Localizer.FormatTranslated("LU_WRONG_CODE", Nothing), Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Form1.LogLine("LU_SERVERUPGRADE_NOTSUCCESSFUL")

            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Both help buttons are enabled only after inetLicStop has parsed a reply.
    ''' </summary>
    Private Sub btnAutoHelp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLuHelpPoolLic.Click
        MessageBox.Show(Localizer.FormatTranslated("LU_LICENSES_TODAY_MB", Nothing), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub btnOfflineHelp2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLuHelpLicToday.Click
        Dim sMBtext As String = "Please transfer {0} licenses to the customer pool before continuing"
        ' Shows iLicensesAvailableMax, which is filled from the reply before this button becomes
        ' enabled.
        MessageBox.Show(Localizer.FormatTranslated(sMBtext, New String() {CStr(Me.iLicensesAvailableMax)}), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Parameterless signatures used only to run the worker methods through BeginInvoke and to
    ''' marshal their callbacks with Invoke.
    ''' </summary>
    Private Delegate Sub ReadOnlineLicenseDelegate()
    Private Delegate Sub ApplyOnlineInfoDelegate()
    Private Delegate Sub ReadUpgradeResponseDelegate()
    Private Delegate Sub ApplyUpgradeResultDelegate()
End Class
