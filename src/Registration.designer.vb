<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registration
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Registration))
        Me.Label1 = New System.Windows.Forms.Label
        Me.TBkey = New System.Windows.Forms.TextBox
        Me.BTactivate = New System.Windows.Forms.Button
        Me.LBanswer = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "License key:"
        '
        'TBkey
        '
        Me.TBkey.Location = New System.Drawing.Point(90, 12)
        Me.TBkey.Name = "TBkey"
        Me.TBkey.Size = New System.Drawing.Size(280, 20)
        Me.TBkey.TabIndex = 1
        '
        'BTactivate
        '
        Me.BTactivate.Location = New System.Drawing.Point(295, 40)
        Me.BTactivate.Name = "BTactivate"
        Me.BTactivate.Size = New System.Drawing.Size(75, 23)
        Me.BTactivate.TabIndex = 2
        Me.BTactivate.Text = "Activate"
        '
        'LBanswer
        '
        Me.LBanswer.Location = New System.Drawing.Point(12, 72)
        Me.LBanswer.Name = "LBanswer"
        Me.LBanswer.Size = New System.Drawing.Size(358, 60)
        Me.LBanswer.TabIndex = 3
        '
        'Registration
        '
        Me.AcceptButton = Me.BTactivate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 141)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TBkey)
        Me.Controls.Add(Me.BTactivate)
        Me.Controls.Add(Me.LBanswer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Registration"
        Me.Text = "Activate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TBkey As System.Windows.Forms.TextBox
    Friend WithEvents BTactivate As System.Windows.Forms.Button
    Friend WithEvents LBanswer As System.Windows.Forms.Label

End Class
