Partial Class readmefirst
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents RThowto As System.Windows.Forms.RichTextBox
    Friend WithEvents btcloseme As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(readmefirst))
        Me.RThowto = New System.Windows.Forms.RichTextBox
        Me.btcloseme = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'RThowto
        '
        Me.RThowto.Location = New System.Drawing.Point(24, 40)
        Me.RThowto.Name = "RThowto"
        Me.RThowto.Size = New System.Drawing.Size(632, 568)
        Me.RThowto.TabIndex = 0
        Me.RThowto.Text = "RichTextBox1"
        '
        'btcloseme
        '
        Me.btcloseme.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btcloseme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btcloseme.Location = New System.Drawing.Point(560, 8)
        Me.btcloseme.Name = "btcloseme"
        Me.btcloseme.Size = New System.Drawing.Size(56, 23)
        Me.btcloseme.TabIndex = 1
        Me.btcloseme.Text = "Exit"
        '
        'readmefirst
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(680, 558)
        Me.Controls.Add(Me.btcloseme)
        Me.Controls.Add(Me.RThowto)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "readmefirst"
        Me.Text = "readmefirst"
        Me.ResumeLayout(False)

    End Sub

End Class
