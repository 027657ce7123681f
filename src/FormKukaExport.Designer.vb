<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKukaExport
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.AddNameLabel = New System.Windows.Forms.Label()
        Me.AddXLabel = New System.Windows.Forms.Label()
        Me.BaseNumeric = New System.Windows.Forms.NumericUpDown()
        Me.ToolNumeric = New System.Windows.Forms.NumericUpDown()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.AddOkButton = New System.Windows.Forms.Button()
        Me.AddCancelButton = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.BaseNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ToolNumeric, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.AddNameLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.AddXLabel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BaseNumeric, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DescriptionLabel, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(213, 131)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'AddNameLabel
        '
        Me.AddNameLabel.AutoSize = True
        Me.AddNameLabel.Location = New System.Drawing.Point(3, 28)
        Me.AddNameLabel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.AddNameLabel.Name = "lblAddName"
        Me.AddNameLabel.Size = New System.Drawing.Size(31, 13)
        Me.AddNameLabel.TabIndex = 13
        Me.AddNameLabel.Text = "Base"
        '
        'AddXLabel
        '
        Me.AddXLabel.AutoSize = True
        Me.AddXLabel.Location = New System.Drawing.Point(3, 54)
        Me.AddXLabel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.AddXLabel.Name = "lblAddX"
        Me.AddXLabel.Size = New System.Drawing.Size(28, 13)
        Me.AddXLabel.TabIndex = 0
        Me.AddXLabel.Text = "Tool"
        '
        'BaseNumeric
        '
        Me.BaseNumeric.Location = New System.Drawing.Point(40, 25)
        Me.BaseNumeric.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.BaseNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BaseNumeric.Name = "txtBase"
        Me.BaseNumeric.Size = New System.Drawing.Size(55, 20)
        Me.BaseNumeric.TabIndex = 14
        Me.BaseNumeric.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ToolNumeric
        '
        Me.ToolNumeric.Location = New System.Drawing.Point(40, 51)
        Me.ToolNumeric.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.ToolNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ToolNumeric.Name = "txtTool"
        Me.ToolNumeric.Size = New System.Drawing.Size(55, 20)
        Me.ToolNumeric.TabIndex = 15
        Me.ToolNumeric.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.DescriptionLabel, 2)
        Me.DescriptionLabel.Location = New System.Drawing.Point(3, 6)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.DescriptionLabel.Name = "lblDescription"
        Me.DescriptionLabel.Size = New System.Drawing.Size(149, 13)
        Me.DescriptionLabel.TabIndex = 17
        Me.DescriptionLabel.Text = "Select the Tool and Base frame"
        '
        'AddOkButton
        '
        Me.AddOkButton.AutoSize = True
        Me.AddOkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AddOkButton.Location = New System.Drawing.Point(3, 3)
        Me.AddOkButton.Name = "btnAddOk"
        Me.AddOkButton.Size = New System.Drawing.Size(75, 23)
        Me.AddOkButton.TabIndex = 0
        Me.AddOkButton.Text = "OK"
        Me.AddOkButton.UseVisualStyleBackColor = True
        '
        'AddCancelButton
        '
        Me.AddCancelButton.AutoSize = True
        Me.AddCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AddCancelButton.Location = New System.Drawing.Point(84, 3)
        Me.AddCancelButton.Name = "btnAddCancel"
        Me.AddCancelButton.Size = New System.Drawing.Size(75, 23)
        Me.AddCancelButton.TabIndex = 1
        Me.AddCancelButton.Text = "Cancel"
        Me.AddCancelButton.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 3)
        Me.FlowLayoutPanel1.Controls.Add(Me.AddCancelButton)
        Me.FlowLayoutPanel1.Controls.Add(Me.AddOkButton)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(48, 99)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(162, 29)
        Me.FlowLayoutPanel1.TabIndex = 12
        '
        'FormKukaExport
        '
        Me.AcceptButton = Me.AddOkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.AddCancelButton
        Me.ClientSize = New System.Drawing.Size(233, 151)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormKukaExport"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Kuka export"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.BaseNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AddNameLabel As System.Windows.Forms.Label
    Friend WithEvents AddXLabel As System.Windows.Forms.Label
    Friend WithEvents BaseNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AddCancelButton As System.Windows.Forms.Button
    Friend WithEvents AddOkButton As System.Windows.Forms.Button
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents ToolNumeric As System.Windows.Forms.NumericUpDown
End Class
