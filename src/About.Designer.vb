Partial Class About
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbabout As System.Windows.Forms.Label
    Friend WithEvents btok As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbabout = New System.Windows.Forms.Label
        Me.btok = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbabout
        '
        Me.lbabout.Location = New System.Drawing.Point(16, 16)
        Me.lbabout.Name = "lbabout"
        Me.lbabout.Size = New System.Drawing.Size(288, 72)
        Me.lbabout.TabIndex = 0
        Me.lbabout.Text = "Infobank" & vbCrLf & "Knowledge cards kept in collections and topics." & vbCrLf & "Version " & Application.ProductVersion
        '
        'btok
        '
        Me.btok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btok.Location = New System.Drawing.Point(232, 96)
        Me.btok.Name = "btok"
        Me.btok.Size = New System.Drawing.Size(72, 24)
        Me.btok.TabIndex = 1
        Me.btok.Text = "OK"
        '
        'About
        '
        Me.AcceptButton = Me.btok
        Me.ClientSize = New System.Drawing.Size(320, 136)
        Me.Controls.Add(Me.lbabout)
        Me.Controls.Add(Me.btok)
        Me.Name = "About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About Infobank"
        Me.ResumeLayout(False)

    End Sub

End Class
