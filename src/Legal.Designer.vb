Partial Class Legal
    Inherits System.Windows.Forms.Form

    Friend WithEvents tblicense As System.Windows.Forms.TextBox
    Friend WithEvents btaccept As System.Windows.Forms.Button
    Friend WithEvents btdecline As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tblicense = New System.Windows.Forms.TextBox
        Me.btaccept = New System.Windows.Forms.Button
        Me.btdecline = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tblicense
        '
        Me.tblicense.Location = New System.Drawing.Point(16, 16)
        Me.tblicense.Multiline = True
        Me.tblicense.Name = "tblicense"
        Me.tblicense.ReadOnly = True
        Me.tblicense.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tblicense.Size = New System.Drawing.Size(448, 232)
        Me.tblicense.TabIndex = 0
        Me.tblicense.Text = "Licence agreement" & vbCrLf & vbCrLf & _
            "This copy of Infobank is licensed, not sold, to one user. You may use it for 30 days " & _
            "without a registration key; after that, register it from the About menu." & vbCrLf & vbCrLf & _
            "The program is given as it is, with no warranty. Keep a copy of your cards: the makers " & _
            "are not liable for any loss of data." & vbCrLf & vbCrLf & _
            "Click Accept to agree and go on, or Decline to end the program."
        '
        'btaccept
        '
        Me.btaccept.Location = New System.Drawing.Point(296, 264)
        Me.btaccept.Name = "btaccept"
        Me.btaccept.Size = New System.Drawing.Size(80, 24)
        Me.btaccept.TabIndex = 1
        Me.btaccept.Text = "Accept"
        '
        'btdecline
        '
        Me.btdecline.Location = New System.Drawing.Point(384, 264)
        Me.btdecline.Name = "btdecline"
        Me.btdecline.Size = New System.Drawing.Size(80, 24)
        Me.btdecline.TabIndex = 2
        Me.btdecline.Text = "Decline"
        '
        'Legal
        '
        Me.ClientSize = New System.Drawing.Size(480, 304)
        Me.ControlBox = False
        Me.Controls.Add(Me.tblicense)
        Me.Controls.Add(Me.btaccept)
        Me.Controls.Add(Me.btdecline)
        Me.Name = "Legal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Licence agreement"
        Me.ResumeLayout(False)

    End Sub

End Class
