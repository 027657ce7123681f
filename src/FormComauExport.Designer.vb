<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormComauExport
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
        Me.LblAddName = New System.Windows.Forms.Label()
        Me.LblAddX = New System.Windows.Forms.Label()
        Me.TxtBase = New System.Windows.Forms.NumericUpDown()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BtnAddCancel = New System.Windows.Forms.Button()
        Me.BtnAddOk = New System.Windows.Forms.Button()
        Me.LblDescription = New System.Windows.Forms.Label()
        Me.TxtTool = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TxtBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTool, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Controls.Add(Me.TxtTool, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAddX, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtBase, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDescription, 0, 0)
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
        'LblAddName
        '
        Me.LblAddName.AutoSize = True
        Me.LblAddName.Location = New System.Drawing.Point(3, 28)
        Me.LblAddName.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.LblAddName.Name = "lblAddName"
        Me.LblAddName.Size = New System.Drawing.Size(31, 13)
        Me.LblAddName.TabIndex = 13
        Me.LblAddName.Text = "Base"
        '
        'LblAddX
        '
        Me.LblAddX.AutoSize = True
        Me.LblAddX.Location = New System.Drawing.Point(3, 54)
        Me.LblAddX.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.LblAddX.Name = "lblAddX"
        Me.LblAddX.Size = New System.Drawing.Size(28, 13)
        Me.LblAddX.TabIndex = 0
        Me.LblAddX.Text = "Tool"
        '
        'TxtBase
        '
        Me.TxtBase.Location = New System.Drawing.Point(40, 25)
        Me.TxtBase.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.TxtBase.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TxtBase.Name = "txtBase"
        Me.TxtBase.Size = New System.Drawing.Size(55, 20)
        Me.TxtBase.TabIndex = 14
        Me.TxtBase.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 3)
        Me.FlowLayoutPanel1.Controls.Add(Me.BtnAddCancel)
        Me.FlowLayoutPanel1.Controls.Add(Me.BtnAddOk)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(48, 99)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(162, 29)
        Me.FlowLayoutPanel1.TabIndex = 12
        '
        'BtnAddCancel
        '
        Me.BtnAddCancel.AutoSize = True
        Me.BtnAddCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAddCancel.Location = New System.Drawing.Point(84, 3)
        Me.BtnAddCancel.Name = "btnAddCancel"
        Me.BtnAddCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnAddCancel.TabIndex = 1
        Me.BtnAddCancel.Text = "Cancel"
        Me.BtnAddCancel.UseVisualStyleBackColor = True
        '
        'BtnAddOk
        '
        Me.BtnAddOk.AutoSize = True
        Me.BtnAddOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnAddOk.Location = New System.Drawing.Point(3, 3)
        Me.BtnAddOk.Name = "btnAddOk"
        Me.BtnAddOk.Size = New System.Drawing.Size(75, 23)
        Me.BtnAddOk.TabIndex = 0
        Me.BtnAddOk.Text = "Ok"
        Me.BtnAddOk.UseVisualStyleBackColor = True
        '
        'LblDescription
        '
        Me.LblDescription.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblDescription, 2)
        Me.LblDescription.Location = New System.Drawing.Point(3, 6)
        Me.LblDescription.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.LblDescription.Name = "lblDescription"
        Me.LblDescription.Size = New System.Drawing.Size(149, 13)
        Me.LblDescription.TabIndex = 17
        Me.LblDescription.Text = "Komatsu: Axis 1 WPR and Axis 16"
        '
        'TxtTool
        '
        Me.TxtTool.Location = New System.Drawing.Point(40, 51)
        Me.TxtTool.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.TxtTool.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TxtTool.Name = "txtTool"
        Me.TxtTool.Size = New System.Drawing.Size(55, 20)
        Me.TxtTool.TabIndex = 15
        Me.TxtTool.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'FormComauExport
        '
        Me.AcceptButton = Me.BtnAddOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.BtnAddCancel
        Me.ClientSize = New System.Drawing.Size(233, 151)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormComauExport"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Robot type Kuka"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.TxtBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTool, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblAddName As System.Windows.Forms.Label
    Friend WithEvents LblAddX As System.Windows.Forms.Label
    Friend WithEvents TxtBase As System.Windows.Forms.NumericUpDown
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnAddCancel As System.Windows.Forms.Button
    Friend WithEvents BtnAddOk As System.Windows.Forms.Button
    Friend WithEvents LblDescription As System.Windows.Forms.Label
    Friend WithEvents TxtTool As System.Windows.Forms.NumericUpDown

End Class
