Partial Class howaddcard
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbhowto As System.Windows.Forms.TextBox
    Friend WithEvents btexit As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbhowto = New System.Windows.Forms.TextBox
        Me.btexit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tbhowto
        '
        Me.tbhowto.Location = New System.Drawing.Point(24, 40)
        Me.tbhowto.Multiline = True
        Me.tbhowto.Name = "tbhowto"
        Me.tbhowto.ReadOnly = True
        Me.tbhowto.Size = New System.Drawing.Size(432, 232)
        Me.tbhowto.TabIndex = 0
        Me.tbhowto.Text = "How to add a card" & vbCrLf & vbCrLf & _
            "1. Pull down Collection and choose a collection, or ""z <Add new collection>"" to make one." & vbCrLf & _
            "2. Pull down Topic and choose a topic, or ""z <Add new topic>"" to make one." & vbCrLf & _
            "3. Type the card's title and its source." & vbCrLf & _
            "4. Type or paste the content in the card; the toolbar and the card's menu format it." & vbCrLf & _
            "5. Click ""Add this card to the collection"" on the toolbar."
        '
        'btexit
        '
        Me.btexit.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btexit.Location = New System.Drawing.Point(400, 8)
        Me.btexit.Name = "btexit"
        Me.btexit.Size = New System.Drawing.Size(56, 23)
        Me.btexit.TabIndex = 1
        Me.btexit.Text = "Exit"
        '
        'howaddcard
        '
        Me.ClientSize = New System.Drawing.Size(480, 296)
        Me.Controls.Add(Me.btexit)
        Me.Controls.Add(Me.tbhowto)
        Me.Name = "howaddcard"
        Me.Text = "Add a card"
        Me.ResumeLayout(False)

    End Sub

End Class
