<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTransferLic
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTransferLic))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTransfer22 = New System.Windows.Forms.Label()
        Me.lblLicenseTransfer2 = New System.Windows.Forms.Label()
        Me.lblTransfer12 = New System.Windows.Forms.Label()
        Me.btnTranferLicenses2 = New System.Windows.Forms.Button()
        Me.txtUpgradeId = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtDongleSn = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lblTransfer32 = New System.Windows.Forms.Label()
        Me.txtUpgradeCode = New System.Windows.Forms.TextBox()
        Me.numericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.numericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblTransfer22, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLicenseTransfer2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTransfer12, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTranferLicenses2, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUpgradeId, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label49, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDongleSn, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label47, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTransfer32, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUpgradeCode, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.numericUpDown1, 1, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(431, 264)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblTransfer22
        '
        Me.lblTransfer22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTransfer22, 2)
        Me.lblTransfer22.Location = New System.Drawing.Point(3, 192)
        Me.lblTransfer22.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.lblTransfer22.Name = "lblLicenseTransfer"
        Me.lblTransfer22.Size = New System.Drawing.Size(425, 69)
        Me.lblTransfer22.TabIndex = 15
        Me.lblTransfer22.Text = resources.GetString("lblLicenseTransfer.Text")
        '
        'lblLicenseTransfer2
        '
        Me.lblLicenseTransfer2.AutoSize = True
        Me.lblLicenseTransfer2.Location = New System.Drawing.Point(3, 109)
        Me.lblLicenseTransfer2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.lblLicenseTransfer2.Name = "Label47"
        Me.lblLicenseTransfer2.Size = New System.Drawing.Size(97, 13)
        Me.lblLicenseTransfer2.TabIndex = 14
        Me.lblLicenseTransfer2.Text = "Требуется лицензий"
        '
        'lblTransfer12
        '
        Me.lblTransfer12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTransfer12, 2)
        Me.lblTransfer12.Location = New System.Drawing.Point(3, 7)
        Me.lblTransfer12.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.lblTransfer12.Name = "Label233"
        Me.lblTransfer12.Size = New System.Drawing.Size(425, 40)
        Me.lblTransfer12.TabIndex = 11
        Me.lblTransfer12.Text = "Внимание! после переноса лицензии, сохраняется в выбранном Вами USB ключе. Перен" & _
            "ос лицензии необратим, т.е. лицензию перенести обратно будет уже невозможно."
        '
        'btnTranferLicenses2
        '
        Me.btnTranferLicenses2.AutoSize = True
        Me.btnTranferLicenses2.Location = New System.Drawing.Point(164, 131)
        Me.btnTranferLicenses2.Name = "btnTranferLicenses"
        Me.btnTranferLicenses2.Size = New System.Drawing.Size(201, 25)
        Me.btnTranferLicenses2.TabIndex = 10
        Me.btnTranferLicenses2.Text = "Перенести лицензии"
        Me.btnTranferLicenses2.UseVisualStyleBackColor = True
        '
        'txtUpgradeId
        '
        Me.txtUpgradeId.Location = New System.Drawing.Point(164, 79)
        Me.txtUpgradeId.Name = "txtUpgradeId"
        Me.txtUpgradeId.Size = New System.Drawing.Size(70, 20)
        Me.txtUpgradeId.TabIndex = 7
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(3, 83)
        Me.Label49.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(59, 13)
        Me.Label49.TabIndex = 6
        Me.Label49.Text = "Id доступа"
        '
        'txtDongleSn
        '
        Me.txtDongleSn.Location = New System.Drawing.Point(164, 53)
        Me.txtDongleSn.Name = "txtDongleSn"
        Me.txtDongleSn.Size = New System.Drawing.Size(70, 20)
        Me.txtDongleSn.TabIndex = 2
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(3, 57)
        Me.Label47.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Label47.Name = "Label1"
        Me.Label47.Size = New System.Drawing.Size(59, 13)
        Me.Label47.TabIndex = 1
        Me.Label47.Text = "Серийный"
        '
        'lblTransfer32
        '
        Me.lblTransfer32.AutoSize = True
        Me.lblTransfer32.Location = New System.Drawing.Point(3, 166)
        Me.lblTransfer32.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.lblTransfer32.Name = "lblTransfer3"
        Me.lblTransfer32.Size = New System.Drawing.Size(155, 13)
        Me.lblTransfer32.TabIndex = 8
        Me.lblTransfer32.Text = "Upgrade-код (из программы)"
        '
        'txtUpgradeCode
        '
        Me.txtUpgradeCode.Location = New System.Drawing.Point(164, 162)
        Me.txtUpgradeCode.Name = "txtUpgradeCode"
        Me.txtUpgradeCode.ReadOnly = True
        Me.txtUpgradeCode.Size = New System.Drawing.Size(240, 20)
        Me.txtUpgradeCode.TabIndex = 9
        '
        'numericUpDown1
        '
        Me.numericUpDown1.Location = New System.Drawing.Point(164, 105)
        Me.numericUpDown1.Name = "NumericUpDown1"
        Me.numericUpDown1.Size = New System.Drawing.Size(51, 20)
        Me.numericUpDown1.TabIndex = 13
        '
        'FormTransferLic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 284)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTransferLic"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Перенос лицензии"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.numericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtDongleSn As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtUpgradeId As System.Windows.Forms.TextBox
    Friend WithEvents lblTransfer32 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer12 As System.Windows.Forms.Label
    Friend WithEvents txtUpgradeCode As System.Windows.Forms.TextBox
    Friend WithEvents btnTranferLicenses2 As System.Windows.Forms.Button
    Friend WithEvents lblLicenseTransfer2 As System.Windows.Forms.Label
    Friend WithEvents numericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTransfer22 As System.Windows.Forms.Label
End Class
