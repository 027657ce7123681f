<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAdd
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
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblAddName = New System.Windows.Forms.Label
        Me.txtRZ = New System.Windows.Forms.TextBox
        Me.txtRY = New System.Windows.Forms.TextBox
        Me.txtRX = New System.Windows.Forms.TextBox
        Me.lblAddrX = New System.Windows.Forms.Label
        Me.lblAddX = New System.Windows.Forms.Label
        Me.txtX = New System.Windows.Forms.TextBox
        Me.lblAddY = New System.Windows.Forms.Label
        Me.lblAddZ = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.txtZ = New System.Windows.Forms.TextBox
        Me.lblAddrY = New System.Windows.Forms.Label
        Me.lblAddrZ = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnAddCancel = New System.Windows.Forms.Button
        Me.btnAddOk = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.txtName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRZ, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRY, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRX, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddrX, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddX, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtX, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddY, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddZ, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtY, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtZ, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddrY, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAddrZ, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(259, 150)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(48, 3)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(70, 20)
        Me.txtName.TabIndex = 2
        Me.txtName.Text = "Name"
        '
        'lblAddName
        '
        Me.lblAddName.AutoSize = True
        Me.lblAddName.Location = New System.Drawing.Point(3, 6)
        Me.lblAddName.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblAddName.Name = "lblAddName"
        Me.lblAddName.Size = New System.Drawing.Size(35, 13)
        Me.lblAddName.TabIndex = 13
        Me.lblAddName.Text = "Name:"
        '
        'txtRZ
        '
        Me.txtRZ.Location = New System.Drawing.Point(181, 81)
        Me.txtRZ.Name = "txtRZ"
        Me.txtRZ.Size = New System.Drawing.Size(70, 20)
        Me.txtRZ.TabIndex = 11
        Me.txtRZ.Text = "0.0"
        '
        'txtRY
        '
        Me.txtRY.Location = New System.Drawing.Point(181, 55)
        Me.txtRY.Name = "txtRY"
        Me.txtRY.Size = New System.Drawing.Size(70, 20)
        Me.txtRY.TabIndex = 10
        Me.txtRY.Text = "0.0"
        '
        'txtRX
        '
        Me.txtRX.Location = New System.Drawing.Point(181, 29)
        Me.txtRX.Name = "txtRX"
        Me.txtRX.Size = New System.Drawing.Size(70, 20)
        Me.txtRX.TabIndex = 9
        Me.txtRX.Text = "0.0"
        '
        'lblAddrX
        '
        Me.lblAddrX.AutoSize = True
        Me.lblAddrX.Location = New System.Drawing.Point(131, 32)
        Me.lblAddrX.Margin = New System.Windows.Forms.Padding(10, 6, 3, 3)
        Me.lblAddrX.Name = "lblAddrX"
        Me.lblAddrX.Size = New System.Drawing.Size(44, 13)
        Me.lblAddrX.TabIndex = 6
        Me.lblAddrX.Text = "Rotation:"
        '
        'lblAddX
        '
        Me.lblAddX.AutoSize = True
        Me.lblAddX.Location = New System.Drawing.Point(3, 32)
        Me.lblAddX.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblAddX.Name = "lblAddX"
        Me.lblAddX.Size = New System.Drawing.Size(39, 13)
        Me.lblAddX.TabIndex = 0
        Me.lblAddX.Text = "Offset:"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(48, 29)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(70, 20)
        Me.txtX.TabIndex = 1
        Me.txtX.Text = "0.0"
        '
        'lblAddY
        '
        Me.lblAddY.AutoSize = True
        Me.lblAddY.Location = New System.Drawing.Point(3, 58)
        Me.lblAddY.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblAddY.Name = "lblAddY"
        Me.lblAddY.Size = New System.Drawing.Size(39, 13)
        Me.lblAddY.TabIndex = 2
        Me.lblAddY.Text = "Offset:"
        '
        'lblAddZ
        '
        Me.lblAddZ.AutoSize = True
        Me.lblAddZ.Location = New System.Drawing.Point(3, 84)
        Me.lblAddZ.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblAddZ.Name = "lblAddZ"
        Me.lblAddZ.Size = New System.Drawing.Size(39, 13)
        Me.lblAddZ.TabIndex = 3
        Me.lblAddZ.Text = "Offset:"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(48, 55)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(70, 20)
        Me.txtY.TabIndex = 4
        Me.txtY.Text = "0.0"
        '
        'txtZ
        '
        Me.txtZ.Location = New System.Drawing.Point(48, 81)
        Me.txtZ.Name = "txtZ"
        Me.txtZ.Size = New System.Drawing.Size(70, 20)
        Me.txtZ.TabIndex = 5
        Me.txtZ.Text = "0.0"
        '
        'lblAddrY
        '
        Me.lblAddrY.AutoSize = True
        Me.lblAddrY.Location = New System.Drawing.Point(131, 58)
        Me.lblAddrY.Margin = New System.Windows.Forms.Padding(10, 6, 3, 3)
        Me.lblAddrY.Name = "lblAddrY"
        Me.lblAddrY.Size = New System.Drawing.Size(44, 13)
        Me.lblAddrY.TabIndex = 7
        Me.lblAddrY.Text = "Rotation:"
        '
        'lblAddrZ
        '
        Me.lblAddrZ.AutoSize = True
        Me.lblAddrZ.Location = New System.Drawing.Point(131, 84)
        Me.lblAddrZ.Margin = New System.Windows.Forms.Padding(10, 6, 3, 3)
        Me.lblAddrZ.Name = "lblAddrZ"
        Me.lblAddrZ.Size = New System.Drawing.Size(44, 13)
        Me.lblAddrZ.TabIndex = 8
        Me.lblAddrZ.Text = "Rotation:"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 5)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAddCancel)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAddOk)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(94, 118)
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
        'FormAdd
        '
        Me.AcceptButton = Me.btnAddOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.btnAddCancel
        Me.ClientSize = New System.Drawing.Size(279, 170)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAdd"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "FormAdd"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtRZ As System.Windows.Forms.TextBox
    Friend WithEvents txtRY As System.Windows.Forms.TextBox
    Friend WithEvents txtRX As System.Windows.Forms.TextBox
    Friend WithEvents lblAddX As System.Windows.Forms.Label
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblAddY As System.Windows.Forms.Label
    Friend WithEvents lblAddZ As System.Windows.Forms.Label
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtZ As System.Windows.Forms.TextBox
    Friend WithEvents lblAddrY As System.Windows.Forms.Label
    Friend WithEvents lblAddrZ As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnAddCancel As System.Windows.Forms.Button
    Friend WithEvents btnAddOk As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblAddName As System.Windows.Forms.Label
    Friend WithEvents lblAddrX As System.Windows.Forms.Label
End Class
