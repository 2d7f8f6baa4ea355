<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutOfOrderFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutOfOrderFrm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.OutOfOrderMsg = New System.Windows.Forms.WebBrowser
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(281, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The QSU server has purposly been shutdown!"
        '
        'OutOfOrderMsg
        '
        Me.OutOfOrderMsg.IsWebBrowserContextMenuEnabled = False
        Me.OutOfOrderMsg.Location = New System.Drawing.Point(12, 28)
        Me.OutOfOrderMsg.MinimumSize = New System.Drawing.Size(20, 20)
        Me.OutOfOrderMsg.Name = "OutOfOrderMsg"
        Me.OutOfOrderMsg.ScriptErrorsSuppressed = True
        Me.OutOfOrderMsg.Size = New System.Drawing.Size(626, 351)
        Me.OutOfOrderMsg.TabIndex = 1
        Me.OutOfOrderMsg.WebBrowserShortcutsEnabled = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Red
        Me.Button1.Location = New System.Drawing.Point(496, 385)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(142, 37)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Close QSU"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OutOfOrderFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 434)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.OutOfOrderMsg)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "OutOfOrderFrm"
        Me.Text = "QSU Lite - Out of Order"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OutOfOrderMsg As System.Windows.Forms.WebBrowser
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
