Partial Class Videos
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents btexit As MorphoButton.MorphoButton
    Friend WithEvents btstop As System.Windows.Forms.Button
    Friend WithEvents Playedit As System.Windows.Forms.Button
    Friend WithEvents Playadd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Videos))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btexit = New MorphoButton.MorphoButton
        Me.btstop = New System.Windows.Forms.Button
        Me.Playedit = New System.Windows.Forms.Button
        Me.Playadd = New System.Windows.Forms.Button
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btexit)
        Me.GroupBox1.Controls.Add(Me.btstop)
        Me.GroupBox1.Controls.Add(Me.Playedit)
        Me.GroupBox1.Controls.Add(Me.Playadd)
        Me.GroupBox1.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(56, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 336)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btexit
        '
        Me.btexit.BackColor = System.Drawing.Color.Bisque
        Me.btexit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btexit.Location = New System.Drawing.Point(384, 24)
        Me.btexit.Name = "btexit"
        Me.btexit.Size = New System.Drawing.Size(48, 32)
        Me.btexit.TabIndex = 6
        Me.btexit.Text = "Exit"
        '
        'btstop
        '
        Me.btstop.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btstop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btstop.Location = New System.Drawing.Point(128, 24)
        Me.btstop.Name = "btstop"
        Me.btstop.Size = New System.Drawing.Size(40, 32)
        Me.btstop.TabIndex = 5
        Me.btstop.Text = "Stop"
        '
        'Playedit
        '
        Me.Playedit.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Playedit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Playedit.Location = New System.Drawing.Point(72, 24)
        Me.Playedit.Name = "Playedit"
        Me.Playedit.Size = New System.Drawing.Size(48, 32)
        Me.Playedit.TabIndex = 4
        Me.Playedit.Text = "Edit card"
        '
        'Playadd
        '
        Me.Playadd.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Playadd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Playadd.Location = New System.Drawing.Point(8, 24)
        Me.Playadd.Name = "Playadd"
        Me.Playadd.Size = New System.Drawing.Size(56, 32)
        Me.Playadd.TabIndex = 3
        Me.Playadd.Text = "Add card"
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.ContainingControl = Me
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(8, 64)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(432, 264)
        Me.AxWindowsMediaPlayer1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 24)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Clicks on the buttons to see the examples."
        '
        'Videos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(656, 517)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Videos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Videos"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
