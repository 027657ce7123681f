<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAbbExport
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtTool = New System.Windows.Forms.TextBox
        Me.lblAddName = New System.Windows.Forms.Label
        Me.lblAddX = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnAddCancel = New System.Windows.Forms.Button
        Me.btnAddOk = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtBase = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtTool, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddX, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDescription, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBase, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(213, 131)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'txtTool
        '
        Me.txtTool.Location = New System.Drawing.Point(43, 51)
        Me.txtTool.Name = "txtTool"
        Me.txtTool.Size = New System.Drawing.Size(74, 20)
        Me.txtTool.TabIndex = 19
        Me.txtTool.Text = "wobj0"
        '
        'lblAddName
        '
        Me.lblAddName.AutoSize = True
        Me.lblAddName.Location = New System.Drawing.Point(3, 28)
        Me.lblAddName.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblAddName.Name = "lblAddName"
        Me.lblAddName.Size = New System.Drawing.Size(34, 13)
        Me.lblAddName.TabIndex = 13
        Me.lblAddName.Text = "Tool: "
        '
        'lblAddX
        '
        Me.lblAddX.AutoSize = True
        Me.lblAddX.Location = New System.Drawing.Point(3, 54)
        Me.lblAddX.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblAddX.Name = "lblAddX"
        Me.lblAddX.Size = New System.Drawing.Size(28, 13)
        Me.lblAddX.TabIndex = 0
        Me.lblAddX.Text = "Base"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 3)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAddCancel)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAddOk)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(48, 99)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(162, 29)
        Me.FlowLayoutPanel1.TabIndex = 12
        '
        'btnAddCancel
        '
        Me.btnAddCancel.AutoSize = True
        Me.btnAddCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAddCancel.Location = New System.Drawing.Point(84, 3)
        Me.btnAddCancel.Name = "btnAddCancel"
        Me.btnAddCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnAddCancel.TabIndex = 1
        Me.btnAddCancel.Text = "Cancel"
        Me.btnAddCancel.UseVisualStyleBackColor = True
        '
        'btnAddOk
        '
        Me.btnAddOk.AutoSize = True
        Me.btnAddOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAddOk.Location = New System.Drawing.Point(3, 3)
        Me.btnAddOk.Name = "btnAddOk"
        Me.btnAddOk.Size = New System.Drawing.Size(75, 23)
        Me.btnAddOk.TabIndex = 0
        Me.btnAddOk.Text = "Ok"
        Me.btnAddOk.UseVisualStyleBackColor = True
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblDescription, 2)
        Me.lblDescription.Location = New System.Drawing.Point(3, 6)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(149, 13)
        Me.lblDescription.TabIndex = 17
        Me.lblDescription.Text = "Select the base and tool frame"
        '
        'txtBase
        '
        Me.txtBase.Location = New System.Drawing.Point(43, 25)
        Me.txtBase.Name = "txtBase"
        Me.txtBase.Size = New System.Drawing.Size(74, 20)
        Me.txtBase.TabIndex = 18
        Me.txtBase.Text = "tool0"
        '
        'FormAbbExport
        '
        Me.AcceptButton = Me.btnAddOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.btnAddCancel
        Me.ClientSize = New System.Drawing.Size(233, 151)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAbbExport"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ABB export options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAddName As System.Windows.Forms.Label
    Friend WithEvents lblAddX As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnAddCancel As System.Windows.Forms.Button
    Friend WithEvents btnAddOk As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtTool As System.Windows.Forms.TextBox
    Friend WithEvents txtBase As System.Windows.Forms.TextBox
End Class
