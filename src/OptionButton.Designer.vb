#Region "*** T:OptionButton ***"
Partial Class OptionButton
    Inherits System.Windows.Forms.Button

#Region "Designer Fields"

    Private components As System.ComponentModel.IContainer

    Friend _titleLabel As System.Windows.Forms.Label
    Friend _descriptionLabel As System.Windows.Forms.Label
    Friend _iconPictureBox As System.Windows.Forms.PictureBox

#End Region

#Region "Designer Methods"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing AndAlso components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._titleLabel = New System.Windows.Forms.Label()
        Me._descriptionLabel = New System.Windows.Forms.Label()
        Me._iconPictureBox = New System.Windows.Forms.PictureBox()
        CType(Me._iconPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_titleLabel
        '
        Me._titleLabel.AutoSize = True
        Me._titleLabel.BackColor = System.Drawing.Color.Transparent
        Me._titleLabel.Font = New System.Drawing.Font(StringTable.GetString(534136202), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._titleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(85, Byte), Integer))
        Me._titleLabel.Location = New System.Drawing.Point(27, 10)
        Me._titleLabel.Name = StringTable.GetString(534132243)
        Me._titleLabel.Size = New System.Drawing.Size(0, 21)
        Me._titleLabel.TabIndex = 0
        '
        '_descriptionLabel
        '
        Me._descriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me._descriptionLabel.Font = New System.Drawing.Font(StringTable.GetString(534136202), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._descriptionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(85, Byte), Integer))
        Me._descriptionLabel.Location = New System.Drawing.Point(33, 36)
        Me._descriptionLabel.Name = StringTable.GetString(534148602)
        Me._descriptionLabel.Size = New System.Drawing.Size(364, 32)
        Me._descriptionLabel.TabIndex = 1
        Me._descriptionLabel.UseCompatibleTextRendering = True
        '
        '_iconPictureBox
        '
        Me._iconPictureBox.BackColor = System.Drawing.Color.Transparent
        Me._iconPictureBox.Location = New System.Drawing.Point(10, 13)
        Me._iconPictureBox.Name = StringTable.GetString(534132225)
        Me._iconPictureBox.Size = New System.Drawing.Size(16, 16)
        Me._iconPictureBox.TabIndex = 2
        Me._iconPictureBox.TabStop = False
        '
        'OptionButton
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me._iconPictureBox)
        Me.Controls.Add(Me._descriptionLabel)
        Me.Controls.Add(Me._titleLabel)
        Me.Size = New System.Drawing.Size(400, 72)
        Me.TabStop = False
        Me.UseVisualStyleBackColor = False
        CType(Me._iconPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
#End Region
