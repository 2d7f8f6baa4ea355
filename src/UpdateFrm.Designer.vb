<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateFrm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.YourVersionLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LatestVersionLabel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UpdateBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.Changelog = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Your Version:"
        '
        'YourVersionLabel
        '
        Me.YourVersionLabel.AutoSize = True
        Me.YourVersionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YourVersionLabel.Location = New System.Drawing.Point(95, 9)
        Me.YourVersionLabel.Name = "YourVersionLabel"
        Me.YourVersionLabel.Size = New System.Drawing.Size(23, 13)
        Me.YourVersionLabel.TabIndex = 1
        Me.YourVersionLabel.Text = "x.x"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Latest Version:"
        '
        'LatestVersionLabel
        '
        Me.LatestVersionLabel.AutoSize = True
        Me.LatestVersionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LatestVersionLabel.Location = New System.Drawing.Point(95, 31)
        Me.LatestVersionLabel.Name = "LatestVersionLabel"
        Me.LatestVersionLabel.Size = New System.Drawing.Size(23, 13)
        Me.LatestVersionLabel.TabIndex = 3
        Me.LatestVersionLabel.Text = "x.x"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Changelog:"
        '
        'UpdateBtn
        '
        Me.UpdateBtn.Location = New System.Drawing.Point(449, 255)
        Me.UpdateBtn.Name = "UpdateBtn"
        Me.UpdateBtn.Size = New System.Drawing.Size(120, 32)
        Me.UpdateBtn.TabIndex = 6
        Me.UpdateBtn.Text = "Update"
        Me.UpdateBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Location = New System.Drawing.Point(323, 255)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(120, 32)
        Me.CancelBtn.TabIndex = 7
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'Changelog
        '
        Me.Changelog.BackColor = System.Drawing.Color.White
        Me.Changelog.Location = New System.Drawing.Point(18, 77)
        Me.Changelog.Multiline = True
        Me.Changelog.Name = "Changelog"
        Me.Changelog.ReadOnly = True
        Me.Changelog.Size = New System.Drawing.Size(551, 172)
        Me.Changelog.TabIndex = 8
        '
        'UpdateFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 299)
        Me.Controls.Add(Me.Changelog)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.UpdateBtn)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LatestVersionLabel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.YourVersionLabel)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "UpdateFrm"
        Me.Text = "QSU Update"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents YourVersionLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LatestVersionLabel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UpdateBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents Changelog As System.Windows.Forms.TextBox
End Class
