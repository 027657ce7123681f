#Region "*** T:ChoiceDialog ***"
Partial Class ChoiceDialog
    Inherits System.Windows.Forms.Form

#Region "Fields"

    Private components As System.ComponentModel.IContainer

#End Region

#Region "Internal Properties"

    Friend _titleLabel As System.Windows.Forms.Label
    Friend _messageLabel As System.Windows.Forms.Label
    Private _cancelButton As System.Windows.Forms.Button
    Friend _detailsPanel As System.Windows.Forms.Panel

#End Region

#Region "Protected Methods"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing AndAlso components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Private Methods"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._titleLabel = New System.Windows.Forms.Label()
        Me._messageLabel = New System.Windows.Forms.Label()
        Me._cancelButton = New System.Windows.Forms.Button()
        Me._detailsPanel = New System.Windows.Forms.Panel()
        Me._detailsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        '_titleLabel
        '
        Me._titleLabel.AutoSize = True
        Me._titleLabel.Font = New System.Drawing.Font(StringTable.GetString(534136202), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._titleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(85, Byte), Integer))
        Me._titleLabel.Location = New System.Drawing.Point(12, 9)
        Me._titleLabel.Name = StringTable.GetString(534132570)
        Me._titleLabel.Size = New System.Drawing.Size(39, 21)
        Me._titleLabel.TabIndex = 0
        Me._titleLabel.Text = StringTable.GetString(534130272)
        '
        '_messageLabel
        '
        Me._messageLabel.Font = New System.Drawing.Font(StringTable.GetString(534136202), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._messageLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(85, Byte), Integer))
        Me._messageLabel.Location = New System.Drawing.Point(13, 44)
        Me._messageLabel.Name = StringTable.GetString(534148602)
        Me._messageLabel.Size = New System.Drawing.Size(428, 32)
        Me._messageLabel.TabIndex = 1
        Me._messageLabel.Text = StringTable.GetString(534132555)
        '
        '_cancelButton
        '
        Me._cancelButton.Location = New System.Drawing.Point(363, 8)
        Me._cancelButton.Name = StringTable.GetString(534132605)
        Me._cancelButton.Size = New System.Drawing.Size(70, 26)
        Me._cancelButton.TabIndex = 1
        Me._cancelButton.Text = StringTable.GetString(534136296)
        Me._cancelButton.UseVisualStyleBackColor = True
        '
        '_detailsPanel
        '
        Me._detailsPanel.BackColor = System.Drawing.SystemColors.Control
        Me._detailsPanel.Controls.Add(Me._cancelButton)
        Me._detailsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._detailsPanel.Location = New System.Drawing.Point(0, 260)
        Me._detailsPanel.Name = StringTable.GetString(534132589)
        Me._detailsPanel.Size = New System.Drawing.Size(441, 41)
        Me._detailsPanel.TabIndex = 2
        '
        'ChoiceDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(441, 301)
        Me.Controls.Add(Me._detailsPanel)
        Me.Controls.Add(Me._messageLabel)
        Me.Controls.Add(Me._titleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(534132637)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = StringTable.GetString(534132657)
        Me._detailsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
#End Region
