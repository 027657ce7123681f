<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLicenseUpgrade
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLicenseUpgrade))
        Me.WcLicenseUpgrade = New ControlHost
        Me.WpLuStart = New CommitLabel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.LblOffline = New System.Windows.Forms.Label
        Me.LblOnline = New System.Windows.Forms.Label
        Me.BtnLuStartOffline2 = New OptionButton
        Me.BtnLuStartOffline1 = New OptionButton
        Me.BtnLuStartOnline = New OptionButton
        Me.WpLuOffline1 = New CommitLabel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtUpgradeId = New System.Windows.Forms.TextBox
        Me.LblLuOffline1 = New System.Windows.Forms.Label
        Me.LblLuDongle = New System.Windows.Forms.Label
        Me.LblLuUpgrade = New System.Windows.Forms.Label
        Me.LblLuNumberOffline = New System.Windows.Forms.Label
        Me.NumOfflineRequest = New System.Windows.Forms.NumericUpDown
        Me.BtnCreateUpgradeEmailAuto = New System.Windows.Forms.Button
        Me.TxtDongleNo = New System.Windows.Forms.TextBox
        Me.WpLuOffline2 = New CommitLabel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtUpgradeId2 = New System.Windows.Forms.TextBox
        Me.LblLuUpgrade2 = New System.Windows.Forms.Label
        Me.LblLuEnterUpgradeCode = New System.Windows.Forms.Label
        Me.LblLuUpgradeCode = New System.Windows.Forms.Label
        Me.TxtLuUpgradeCode = New System.Windows.Forms.TextBox
        Me.WpLuOnline = New CommitLabel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.TxtLicToday = New System.Windows.Forms.TextBox
        Me.BtnLuHelpLicToday = New System.Windows.Forms.Button
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.TxtLicOnline = New System.Windows.Forms.TextBox
        Me.BtnLuHelpPoolLic = New System.Windows.Forms.Button
        Me.LblLicToday = New System.Windows.Forms.Label
        Me.TxtLuPoolName = New System.Windows.Forms.TextBox
        Me.LblLuPoolName = New System.Windows.Forms.Label
        Me.LblOnlineProgress = New System.Windows.Forms.Label
        Me.LblLicensesDownload = New System.Windows.Forms.Label
        Me.LblTransfer1 = New System.Windows.Forms.Label
        Me.LblOnlineLicenses = New System.Windows.Forms.Label
        Me.NumLicDownload = New System.Windows.Forms.NumericUpDown
        Me.PBar = New System.Windows.Forms.ProgressBar
        CType(Me.WcLicenseUpgrade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WpLuStart.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.WpLuOffline1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumOfflineRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WpLuOffline2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.WpLuOnline.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.NumLicDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WcLicenseUpgrade
        '
        Me.WcLicenseUpgrade.Location = New System.Drawing.Point(0, 0)
        Me.WcLicenseUpgrade.Name = "wcLicenseUpgrade"
        Me.WcLicenseUpgrade.Pages.Add(Me.WpLuStart)
        Me.WcLicenseUpgrade.Pages.Add(Me.WpLuOffline1)
        Me.WcLicenseUpgrade.Pages.Add(Me.WpLuOffline2)
        Me.WcLicenseUpgrade.Pages.Add(Me.WpLuOnline)
        Me.WcLicenseUpgrade.Size = New System.Drawing.Size(511, 438)
        Me.WcLicenseUpgrade.TabIndex = 0
        Me.WcLicenseUpgrade.Title = "License Upgrade"
        Me.WcLicenseUpgrade.TitleIcon = CType(resources.GetObject("wcLicenseUpgrade.TitleIcon"), System.Drawing.Icon)
        '
        'WpLuStart
        '
        Me.WpLuStart.AllowEdit = False
        Me.WpLuStart.AllowEmpty = False
        Me.WpLuStart.Controls.Add(Me.TableLayoutPanel3)
        Me.WpLuStart.Name = "wpLuStart"
        Me.WpLuStart.AllowCut = False
        Me.WpLuStart.ControlSize = New System.Drawing.Size(464, 283)
        Me.WpLuStart.TabIndex = 0
        Me.WpLuStart.Text = "Description"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.LblOffline, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LblOnline, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.BtnLuStartOffline2, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.BtnLuStartOffline1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.BtnLuStartOnline, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(464, 283)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'LblOffline
        '
        Me.LblOffline.AutoSize = True
        Me.LblOffline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOffline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.LblOffline.Location = New System.Drawing.Point(0, 103)
        Me.LblOffline.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.LblOffline.Name = "lblOffline"
        Me.LblOffline.Size = New System.Drawing.Size(46, 17)
        Me.LblOffline.TabIndex = 5
        Me.LblOffline.Text = "and :"
        '
        'LblOnline
        '
        Me.LblOnline.AutoSize = True
        Me.LblOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOnline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.LblOnline.Location = New System.Drawing.Point(0, 0)
        Me.LblOnline.Margin = New System.Windows.Forms.Padding(0)
        Me.LblOnline.Name = "lblOnline"
        Me.LblOnline.Size = New System.Drawing.Size(45, 17)
        Me.LblOnline.TabIndex = 4
        Me.LblOnline.Text = "Offline"
        '
        'BtnLuStartOffline2
        '
        Me.BtnLuStartOffline2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnLuStartOffline2.BackColor = System.Drawing.Color.White
        Me.BtnLuStartOffline2.SetDescription("Enter the upgrade code you received")
        Me.BtnLuStartOffline2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnLuStartOffline2.Location = New System.Drawing.Point(3, 207)
        Me.BtnLuStartOffline2.Name = "btnLuStartOffline2"
        Me.BtnLuStartOffline2.Size = New System.Drawing.Size(458, 70)
        Me.BtnLuStartOffline2.TabIndex = 3
        Me.BtnLuStartOffline2.TabStop = False
        Me.BtnLuStartOffline2.Text = "Upgrade License online and automatically"
        Me.BtnLuStartOffline2.UseVisualStyleBackColor = False
        '
        'BtnLuStartOffline1
        '
        Me.BtnLuStartOffline1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnLuStartOffline1.BackColor = System.Drawing.Color.White
        Me.BtnLuStartOffline1.SetDescription("Request the upgrade by email")
        Me.BtnLuStartOffline1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnLuStartOffline1.Location = New System.Drawing.Point(3, 125)
        Me.BtnLuStartOffline1.Name = "btnLuStartOffline1"
        Me.BtnLuStartOffline1.Size = New System.Drawing.Size(458, 70)
        Me.BtnLuStartOffline1.TabIndex = 2
        Me.BtnLuStartOffline1.TabStop = False
        Me.BtnLuStartOffline1.Text = "Offline License Upgrade"
        Me.BtnLuStartOffline1.UseVisualStyleBackColor = False
        '
        'BtnLuStartOnline
        '
        Me.BtnLuStartOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnLuStartOnline.BackColor = System.Drawing.Color.White
        Me.BtnLuStartOnline.SetDescription("Download the licenses directly from the license portal")
        Me.BtnLuStartOnline.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnLuStartOnline.Location = New System.Drawing.Point(3, 22)
        Me.BtnLuStartOnline.Name = "btnLuStartOnline"
        Me.BtnLuStartOnline.Size = New System.Drawing.Size(458, 70)
        Me.BtnLuStartOnline.TabIndex = 1
        Me.BtnLuStartOnline.TabStop = False
        Me.BtnLuStartOnline.Text = "Online License Upgrade"
        Me.BtnLuStartOnline.UseVisualStyleBackColor = False
        '
        'WpLuOffline1
        '
        Me.WpLuOffline1.Controls.Add(Me.TableLayoutPanel1)
        Me.WpLuOffline1.Name = "wpLuOffline1"
        Me.WpLuOffline1.Owner = Me.WpLuStart
        Me.WpLuOffline1.ControlSize = New System.Drawing.Size(464, 283)
        Me.WpLuOffline1.TabIndex = 1
        Me.WpLuOffline1.Text = "Upgrade license offline"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUpgradeId, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLuOffline1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLuDongle, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLuUpgrade, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLuNumberOffline, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.NumOfflineRequest, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnCreateUpgradeEmailAuto, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtDongleNo, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(464, 283)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TxtUpgradeId
        '
        Me.TxtUpgradeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUpgradeId.Location = New System.Drawing.Point(235, 74)
        Me.TxtUpgradeId.Name = "txtUpgradId"
        Me.TxtUpgradeId.ReadOnly = True
        Me.TxtUpgradeId.Size = New System.Drawing.Size(100, 27)
        Me.TxtUpgradeId.TabIndex = 9
        '
        'LblLuOffline1
        '
        Me.LblLuOffline1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblLuOffline1, 2)
        Me.LblLuOffline1.Location = New System.Drawing.Point(0, 0)
        Me.LblLuOffline1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.LblLuOffline1.Name = "lblLuOffline1"
        Me.LblLuOffline1.Size = New System.Drawing.Size(461, 30)
        Me.LblLuOffline1.TabIndex = 0
        Me.LblLuOffline1.Text = "To receive an to upgrade license  offline pleas send an email To support@vendor.e" & _
            "xample Or use the button below to create the required email containing your license" & _
            " information automatically  ."
        '
        'LblLuDongle
        '
        Me.LblLuDongle.AutoSize = True
        Me.LblLuDongle.Location = New System.Drawing.Point(30, 47)
        Me.LblLuDongle.Margin = New System.Windows.Forms.Padding(30, 9, 3, 0)
        Me.LblLuDongle.Name = "lblLuDongle"
        Me.LblLuDongle.Size = New System.Drawing.Size(65, 15)
        Me.LblLuDongle.TabIndex = 1
        Me.LblLuDongle.Text = "Poolname"
        '
        'LblLuUpgrade
        '
        Me.LblLuUpgrade.AutoSize = True
        Me.LblLuUpgrade.Location = New System.Drawing.Point(30, 80)
        Me.LblLuUpgrade.Margin = New System.Windows.Forms.Padding(30, 9, 3, 0)
        Me.LblLuUpgrade.Name = "lblLuUpgrade"
        Me.LblLuUpgrade.Size = New System.Drawing.Size(65, 15)
        Me.LblLuUpgrade.TabIndex = 2
        Me.LblLuUpgrade.Text = "Licenses"
        '
        'LblLuNumberOffline
        '
        Me.LblLuNumberOffline.AutoSize = True
        Me.LblLuNumberOffline.Location = New System.Drawing.Point(30, 113)
        Me.LblLuNumberOffline.Margin = New System.Windows.Forms.Padding(30, 9, 3, 0)
        Me.LblLuNumberOffline.Name = "lblLuNumberOffline"
        Me.LblLuNumberOffline.Size = New System.Drawing.Size(109, 15)
        Me.LblLuNumberOffline.TabIndex = 3
        Me.LblLuNumberOffline.Text = "Number of licences"
        '
        'NumOfflineRequest
        '
        Me.NumOfflineRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumOfflineRequest.Location = New System.Drawing.Point(235, 107)
        Me.NumOfflineRequest.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumOfflineRequest.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumOfflineRequest.Name = "numOfflineRequest"
        Me.NumOfflineRequest.Size = New System.Drawing.Size(73, 27)
        Me.NumOfflineRequest.TabIndex = 4
        Me.NumOfflineRequest.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'BtnCreateUpgradeEmailAuto
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.BtnCreateUpgradeEmailAuto, 2)
        Me.BtnCreateUpgradeEmailAuto.Location = New System.Drawing.Point(30, 157)
        Me.BtnCreateUpgradeEmailAuto.Margin = New System.Windows.Forms.Padding(30, 20, 3, 3)
        Me.BtnCreateUpgradeEmailAuto.Name = "btnCreateUpgradEmailAuto"
        Me.BtnCreateUpgradeEmailAuto.Size = New System.Drawing.Size(248, 41)
        Me.BtnCreateUpgradeEmailAuto.TabIndex = 7
        Me.BtnCreateUpgradeEmailAuto.Text = "Reserve new Licenses"
        Me.BtnCreateUpgradeEmailAuto.UseVisualStyleBackColor = True
        '
        'TxtDongleNo
        '
        Me.TxtDongleNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDongleNo.Location = New System.Drawing.Point(235, 41)
        Me.TxtDongleNo.Name = "txtDongleNo"
        Me.TxtDongleNo.ReadOnly = True
        Me.TxtDongleNo.Size = New System.Drawing.Size(100, 27)
        Me.TxtDongleNo.TabIndex = 8
        '
        'WpLuOffline2
        '
        Me.WpLuOffline2.Controls.Add(Me.TableLayoutPanel2)
        Me.WpLuOffline2.Highlighted = True
        Me.WpLuOffline2.Name = "wpLuOffline2"
        Me.WpLuOffline2.ControlSize = New System.Drawing.Size(464, 283)
        Me.WpLuOffline2.TabIndex = 2
        Me.WpLuOffline2.Text = "Enter the upgrade code"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.03883!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.96117!))
        Me.TableLayoutPanel2.Controls.Add(Me.TxtUpgradeId2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblLuUpgrade2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblLuEnterUpgradeCode, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblLuUpgradeCode, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtLuUpgradeCode, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(464, 283)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'TxtUpgradeId2
        '
        Me.TxtUpgradeId2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUpgradeId2.Location = New System.Drawing.Point(151, 26)
        Me.TxtUpgradeId2.Name = "txtUpgradeId2"
        Me.TxtUpgradeId2.ReadOnly = True
        Me.TxtUpgradeId2.Size = New System.Drawing.Size(111, 25)
        Me.TxtUpgradeId2.TabIndex = 4
        '
        'LblLuUpgrade2
        '
        Me.LblLuUpgrade2.AutoSize = True
        Me.LblLuUpgrade2.Location = New System.Drawing.Point(0, 33)
        Me.LblLuUpgrade2.Margin = New System.Windows.Forms.Padding(0, 10, 3, 0)
        Me.LblLuUpgrade2.Name = "lblLuUpgrade2"
        Me.LblLuUpgrade2.Size = New System.Drawing.Size(81, 15)
        Me.LblLuUpgrade2.TabIndex = 3
        Me.LblLuUpgrade2.Text = "Upgrade No :"
        '
        'LblLuEnterUpgradeCode
        '
        Me.LblLuEnterUpgradeCode.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.LblLuEnterUpgradeCode, 2)
        Me.LblLuEnterUpgradeCode.Location = New System.Drawing.Point(0, 0)
        Me.LblLuEnterUpgradeCode.Margin = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.LblLuEnterUpgradeCode.Name = "lblLuEnterUpgradeCode"
        Me.LblLuEnterUpgradeCode.Size = New System.Drawing.Size(388, 15)
        Me.LblLuEnterUpgradeCode.TabIndex = 0
        Me.LblLuEnterUpgradeCode.Text = "After the upgrade email was sent please enter the upgrade code to proceed :"
        '
        'LblLuUpgradeCode
        '
        Me.LblLuUpgradeCode.AutoSize = True
        Me.LblLuUpgradeCode.Location = New System.Drawing.Point(0, 64)
        Me.LblLuUpgradeCode.Margin = New System.Windows.Forms.Padding(0, 10, 3, 0)
        Me.LblLuUpgradeCode.Name = "lblLuUpgradeCode"
        Me.LblLuUpgradeCode.Size = New System.Drawing.Size(81, 15)
        Me.LblLuUpgradeCode.TabIndex = 1
        Me.LblLuUpgradeCode.Text = "Upgrade No :"
        '
        'TxtLuUpgradeCode
        '
        Me.TxtLuUpgradeCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLuUpgradeCode.Location = New System.Drawing.Point(151, 57)
        Me.TxtLuUpgradeCode.Name = "txtLuUpgradeCode"
        Me.TxtLuUpgradeCode.Size = New System.Drawing.Size(286, 25)
        Me.TxtLuUpgradeCode.TabIndex = 2
        '
        'WpLuOnline
        '
        Me.WpLuOnline.Controls.Add(Me.TableLayoutPanel4)
        Me.WpLuOnline.Highlighted = True
        Me.WpLuOnline.Name = "wpLuOnline"
        Me.WpLuOnline.ControlSize = New System.Drawing.Size(464, 283)
        Me.WpLuOnline.TabIndex = 3
        Me.WpLuOnline.Text = "License Upgrade Online"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel2, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel1, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblLicToday, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TxtLuPoolName, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblLuPoolName, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblOnlineProgress, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.LblLicensesDownload, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTransfer1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblOnlineLicenses, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.NumLicDownload, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.PBar, 0, 5)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 7
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(464, 283)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.TxtLicToday)
        Me.FlowLayoutPanel2.Controls.Add(Me.BtnLuHelpLicToday)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(185, 146)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(112, 33)
        Me.FlowLayoutPanel2.TabIndex = 1
        '
        'TxtLicToday
        '
        Me.TxtLicToday.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLicToday.Location = New System.Drawing.Point(3, 3)
        Me.TxtLicToday.Name = "txtLicToday"
        Me.TxtLicToday.ReadOnly = True
        Me.TxtLicToday.Size = New System.Drawing.Size(70, 27)
        Me.TxtLicToday.TabIndex = 21
        '
        'BtnLuHelpLicToday
        '
        Me.BtnLuHelpLicToday.Enabled = False
        Me.BtnLuHelpLicToday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLuHelpLicToday.Location = New System.Drawing.Point(79, 3)
        Me.BtnLuHelpLicToday.Name = "btnLuHelpLicToday"
        Me.BtnLuHelpLicToday.Size = New System.Drawing.Size(30, 27)
        Me.BtnLuHelpLicToday.TabIndex = 22
        Me.BtnLuHelpLicToday.Text = "?"
        Me.BtnLuHelpLicToday.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.TxtLicOnline)
        Me.FlowLayoutPanel1.Controls.Add(Me.BtnLuHelpPoolLic)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(185, 113)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(112, 33)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'TxtLicOnline
        '
        Me.TxtLicOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLicOnline.Location = New System.Drawing.Point(3, 3)
        Me.TxtLicOnline.Name = "txtLicOnline"
        Me.TxtLicOnline.ReadOnly = True
        Me.TxtLicOnline.Size = New System.Drawing.Size(70, 27)
        Me.TxtLicOnline.TabIndex = 3
        '
        'BtnLuHelpPoolLic
        '
        Me.BtnLuHelpPoolLic.Enabled = False
        Me.BtnLuHelpPoolLic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLuHelpPoolLic.Location = New System.Drawing.Point(79, 3)
        Me.BtnLuHelpPoolLic.Name = "btnLuHelpPoolLic"
        Me.BtnLuHelpPoolLic.Size = New System.Drawing.Size(30, 27)
        Me.BtnLuHelpPoolLic.TabIndex = 4
        Me.BtnLuHelpPoolLic.Text = "?"
        Me.BtnLuHelpPoolLic.UseVisualStyleBackColor = True
        '
        'LblLicToday
        '
        Me.LblLicToday.AutoSize = True
        Me.LblLicToday.Location = New System.Drawing.Point(3, 155)
        Me.LblLicToday.Margin = New System.Windows.Forms.Padding(3, 9, 3, 3)
        Me.LblLicToday.Name = "lblLicToday"
        Me.LblLicToday.Size = New System.Drawing.Size(133, 15)
        Me.LblLicToday.TabIndex = 20
        Me.LblLicToday.Text = "Licenses available today"
        '
        'TxtLuPoolName
        '
        Me.TxtLuPoolName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLuPoolName.Location = New System.Drawing.Point(188, 83)
        Me.TxtLuPoolName.Name = "txtLuPoolName"
        Me.TxtLuPoolName.ReadOnly = True
        Me.TxtLuPoolName.Size = New System.Drawing.Size(273, 27)
        Me.TxtLuPoolName.TabIndex = 19
        '
        'LblLuPoolName
        '
        Me.LblLuPoolName.AutoSize = True
        Me.LblLuPoolName.Location = New System.Drawing.Point(3, 89)
        Me.LblLuPoolName.Margin = New System.Windows.Forms.Padding(3, 9, 3, 3)
        Me.LblLuPoolName.Name = "lblLuPoolName"
        Me.LblLuPoolName.Size = New System.Drawing.Size(119, 15)
        Me.LblLuPoolName.TabIndex = 18
        Me.LblLuPoolName.Text = "Pool name"
        '
        'LblOnlineProgress
        '
        Me.LblOnlineProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.LblOnlineProgress, 2)
        Me.LblOnlineProgress.Location = New System.Drawing.Point(3, 246)
        Me.LblOnlineProgress.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.LblOnlineProgress.Name = "lblOnlineProgress"
        Me.LblOnlineProgress.Size = New System.Drawing.Size(458, 43)
        Me.LblOnlineProgress.TabIndex = 16
        Me.LblOnlineProgress.Text = "Until done, please call again when a network connection is available."
        Me.LblOnlineProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblOnlineProgress.Visible = False
        '
        'LblLicensesDownload
        '
        Me.LblLicensesDownload.AutoSize = True
        Me.LblLicensesDownload.Location = New System.Drawing.Point(3, 197)
        Me.LblLicensesDownload.Margin = New System.Windows.Forms.Padding(3, 18, 3, 3)
        Me.LblLicensesDownload.Name = "lblLicensesDonwload"
        Me.LblLicensesDownload.Size = New System.Drawing.Size(179, 15)
        Me.LblLicensesDownload.TabIndex = 14
        Me.LblLicensesDownload.Text = "Current count of available licenses"
        '
        'LblTransfer1
        '
        Me.LblTransfer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.LblTransfer1, 2)
        Me.LblTransfer1.Location = New System.Drawing.Point(3, 7)
        Me.LblTransfer1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.LblTransfer1.Name = "lblTransfer1"
        Me.LblTransfer1.Size = New System.Drawing.Size(458, 70)
        Me.LblTransfer1.TabIndex = 11
        Me.LblTransfer1.Text = "The license upgrade procedure will download licenses from the license portal. Ple" & _
            "ase stay connected to the internet during download."
        '
        'LblOnlineLicenses
        '
        Me.LblOnlineLicenses.AutoSize = True
        Me.LblOnlineLicenses.Location = New System.Drawing.Point(3, 122)
        Me.LblOnlineLicenses.Margin = New System.Windows.Forms.Padding(3, 9, 3, 3)
        Me.LblOnlineLicenses.Name = "lblOnlineLicenses"
        Me.LblOnlineLicenses.Size = New System.Drawing.Size(139, 15)
        Me.LblOnlineLicenses.TabIndex = 1
        Me.LblOnlineLicenses.Text = "Number of Licenses Avail"
        '
        'NumLicDownload
        '
        Me.NumLicDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumLicDownload.Location = New System.Drawing.Point(188, 191)
        Me.NumLicDownload.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.NumLicDownload.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumLicDownload.Name = "numLicDonwload"
        Me.NumLicDownload.Size = New System.Drawing.Size(70, 27)
        Me.NumLicDownload.TabIndex = 1
        Me.NumLicDownload.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PBar
        '
        Me.PBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.PBar, 2)
        Me.PBar.Location = New System.Drawing.Point(3, 224)
        Me.PBar.MarqueeAnimationSpeed = 20
        Me.PBar.Name = "pBar"
        Me.PBar.Size = New System.Drawing.Size(458, 12)
        Me.PBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PBar.TabIndex = 15
        Me.PBar.Visible = False
        '
        'FormLicenseUpgrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 438)
        Me.Controls.Add(Me.WcLicenseUpgrade)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLicenseUpgrade"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormLicenseUpgrade"
        CType(Me.WcLicenseUpgrade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WpLuStart.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.WpLuOffline1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumOfflineRequest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WpLuOffline2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.WpLuOnline.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.NumLicDownload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WcLicenseUpgrade As ControlHost
    Friend WithEvents WpLuStart As CommitLabel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLuStartOnline As OptionButton
    Friend WithEvents BtnLuStartOffline1 As OptionButton
    Friend WithEvents WpLuOffline1 As CommitLabel
    Friend WithEvents BtnLuStartOffline2 As OptionButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblLuOffline1 As System.Windows.Forms.Label
    Friend WithEvents LblOffline As System.Windows.Forms.Label
    Friend WithEvents LblOnline As System.Windows.Forms.Label
    Friend WithEvents LblLuDongle As System.Windows.Forms.Label
    Friend WithEvents LblLuUpgrade As System.Windows.Forms.Label
    Friend WithEvents LblLuNumberOffline As System.Windows.Forms.Label
    Friend WithEvents NumOfflineRequest As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnCreateUpgradeEmailAuto As System.Windows.Forms.Button
    Friend WithEvents WpLuOffline2 As CommitLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblLuEnterUpgradeCode As System.Windows.Forms.Label
    Friend WithEvents LblLuUpgradeCode As System.Windows.Forms.Label
    Friend WithEvents TxtLuUpgradeCode As System.Windows.Forms.TextBox
    Friend WithEvents WpLuOnline As CommitLabel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblOnlineProgress As System.Windows.Forms.Label
    Friend WithEvents LblLicensesDownload As System.Windows.Forms.Label
    Friend WithEvents LblTransfer1 As System.Windows.Forms.Label
    Friend WithEvents TxtLicOnline As System.Windows.Forms.TextBox
    Friend WithEvents LblOnlineLicenses As System.Windows.Forms.Label
    Friend WithEvents NumLicDownload As System.Windows.Forms.NumericUpDown
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents TxtUpgradeId As System.Windows.Forms.TextBox
    Friend WithEvents TxtDongleNo As System.Windows.Forms.TextBox
    Friend WithEvents LblLuPoolName As System.Windows.Forms.Label
    Friend WithEvents TxtLuPoolName As System.Windows.Forms.TextBox
    Friend WithEvents TxtLicToday As System.Windows.Forms.TextBox
    Friend WithEvents LblLicToday As System.Windows.Forms.Label
    Friend WithEvents TxtUpgradeId2 As System.Windows.Forms.TextBox
    Friend WithEvents LblLuUpgrade2 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnLuHelpLicToday As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnLuHelpPoolLic As System.Windows.Forms.Button
End Class
