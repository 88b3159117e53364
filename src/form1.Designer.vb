Partial Class form1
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cardmenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ctcopy As System.Windows.Forms.MenuItem
    Friend WithEvents ctpaste As System.Windows.Forms.MenuItem
    Friend WithEvents ctundo As System.Windows.Forms.MenuItem
    Friend WithEvents ctcut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents menabout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnsize12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnsize14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnsize16 As System.Windows.Forms.MenuItem
    Friend WithEvents Mntype As System.Windows.Forms.MenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bxcollection As System.Windows.Forms.ComboBox
    Friend WithEvents cmtopic As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbsource As System.Windows.Forms.TextBox
    Friend WithEvents tbtitle As System.Windows.Forms.TextBox
    Friend WithEvents bxcontent As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbradd As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrclear As System.Windows.Forms.ToolBarButton
    Friend WithEvents Gotoeditor As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrdeletetopic As System.Windows.Forms.ToolBarButton
    Friend WithEvents quit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Boldfont As System.Windows.Forms.ToolBarButton
    Friend WithEvents colorfont As System.Windows.Forms.ToolBarButton
    Friend WithEvents bluefont As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton16 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton19 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton20 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents help_add As System.Windows.Forms.MenuItem
    Friend WithEvents help_edit As System.Windows.Forms.MenuItem
    Friend WithEvents menHowtoVideos As System.Windows.Forms.MenuItem
    Friend WithEvents Readmefirst As System.Windows.Forms.MenuItem
    Friend WithEvents helpprint As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lbcolsignal As System.Windows.Forms.Label
    Friend WithEvents lbtopicsignal As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(form1))
        Me.cardmenu = New System.Windows.Forms.ContextMenu
        Me.ctcopy = New System.Windows.Forms.MenuItem
        Me.ctcut = New System.Windows.Forms.MenuItem
        Me.ctpaste = New System.Windows.Forms.MenuItem
        Me.ctundo = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.Mntype = New System.Windows.Forms.MenuItem
        Me.mnsize12 = New System.Windows.Forms.MenuItem
        Me.mnsize14 = New System.Windows.Forms.MenuItem
        Me.mnsize16 = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Readmefirst = New System.Windows.Forms.MenuItem
        Me.help_add = New System.Windows.Forms.MenuItem
        Me.help_edit = New System.Windows.Forms.MenuItem
        Me.helpprint = New System.Windows.Forms.MenuItem
        Me.menHowtoVideos = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.menabout = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbtopicsignal = New System.Windows.Forms.Label
        Me.lbcolsignal = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.bxcollection = New System.Windows.Forms.ComboBox
        Me.cmtopic = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbsource = New System.Windows.Forms.TextBox
        Me.tbtitle = New System.Windows.Forms.TextBox
        Me.bxcontent = New System.Windows.Forms.RichTextBox
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbradd = New System.Windows.Forms.ToolBarButton
        Me.tbrclear = New System.Windows.Forms.ToolBarButton
        Me.tbrdeletetopic = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.colorfont = New System.Windows.Forms.ToolBarButton
        Me.bluefont = New System.Windows.Forms.ToolBarButton
        Me.Boldfont = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.Gotoeditor = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton20 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolBarButton
        Me.quit = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cardmenu
        '
        Me.cardmenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctcopy, Me.ctcut, Me.ctpaste, Me.ctundo, Me.MenuItem6})
        '
        'ctcopy
        '
        Me.ctcopy.Index = 0
        Me.ctcopy.Text = "Copy"
        '
        'ctcut
        '
        Me.ctcut.Index = 1
        Me.ctcut.Text = "Cut"
        '
        'ctpaste
        '
        Me.ctpaste.Index = 2
        Me.ctpaste.Text = "Paste"
        '
        'ctundo
        '
        Me.ctundo.Index = 3
        Me.ctundo.Text = "Undo"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 4
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mntype, Me.mnsize12, Me.mnsize14, Me.mnsize16})
        Me.MenuItem6.Text = "Font"
        '
        'Mntype
        '
        Me.Mntype.Index = 0
        Me.Mntype.Text = "General"
        '
        'mnsize12
        '
        Me.mnsize12.Index = 1
        Me.mnsize12.Text = "Arial 12"
        '
        'mnsize14
        '
        Me.mnsize14.Index = 2
        Me.mnsize14.Text = "Arial 14"
        '
        'mnsize16
        '
        Me.mnsize16.Index = 3
        Me.mnsize16.Text = "Ariall 16"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Readmefirst, Me.help_add, Me.help_edit, Me.helpprint, Me.menHowtoVideos})
        Me.MenuItem1.Text = "Help"
        '
        'Readmefirst
        '
        Me.Readmefirst.Index = 0
        Me.Readmefirst.Text = "Read me first"
        '
        'help_add
        '
        Me.help_add.Index = 1
        Me.help_add.Text = "Add a card"
        '
        'help_edit
        '
        Me.help_edit.Index = 2
        Me.help_edit.Text = "Edit a card"
        '
        'helpprint
        '
        Me.helpprint.Index = 3
        Me.helpprint.Text = "Print a card"
        '
        'menHowtoVideos
        '
        Me.menHowtoVideos.Index = 4
        Me.menHowtoVideos.Text = "Video demo"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem5, Me.menabout})
        Me.MenuItem2.Text = "About"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 0
        Me.MenuItem5.Text = "Register"
        '
        'menabout
        '
        Me.menabout.Index = 1
        Me.menabout.Text = "About"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "My knowledge cards.txt"
        Me.SaveFileDialog1.InitialDirectory = "c:\"
        Me.SaveFileDialog1.OverwritePrompt = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.InitialDirectory = "c:\"
        Me.OpenFileDialog1.Title = "Select the file 'exported Register' in the ""MyCard transfer"" folder"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox1.Controls.Add(Me.lbtopicsignal)
        Me.GroupBox1.Controls.Add(Me.lbcolsignal)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.bxcollection)
        Me.GroupBox1.Controls.Add(Me.cmtopic)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.tbsource)
        Me.GroupBox1.Controls.Add(Me.tbtitle)
        Me.GroupBox1.Controls.Add(Me.bxcontent)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(1, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(630, 285)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'lbtopicsignal
        '
        Me.lbtopicsignal.Location = New System.Drawing.Point(361, 42)
        Me.lbtopicsignal.Name = "lbtopicsignal"
        Me.lbtopicsignal.Size = New System.Drawing.Size(190, 23)
        Me.lbtopicsignal.TabIndex = 16
        Me.lbtopicsignal.Text = "Pull down to select or add a topic"
        Me.lbtopicsignal.Visible = False
        '
        'lbcolsignal
        '
        Me.lbcolsignal.Image = CType(resources.GetObject("lbcolsignal.Image"), System.Drawing.Image)
        Me.lbcolsignal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbcolsignal.Location = New System.Drawing.Point(294, 9)
        Me.lbcolsignal.Name = "lbcolsignal"
        Me.lbcolsignal.Size = New System.Drawing.Size(277, 29)
        Me.lbcolsignal.TabIndex = 15
        Me.lbcolsignal.Text = "                        Pull down to choose or add a collection."
        Me.lbcolsignal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbcolsignal.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 23)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Collection"
        '
        'bxcollection
        '
        Me.bxcollection.BackColor = System.Drawing.SystemColors.Menu
        Me.bxcollection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bxcollection.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bxcollection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bxcollection.Items.AddRange(New Object() {"z <Add new collection>"})
        Me.bxcollection.Location = New System.Drawing.Point(80, 10)
        Me.bxcollection.MaxDropDownItems = 60
        Me.bxcollection.Name = "bxcollection"
        Me.bxcollection.Size = New System.Drawing.Size(203, 24)
        Me.bxcollection.Sorted = True
        Me.bxcollection.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.bxcollection, "Pull down to select or add a collection")
        '
        'cmtopic
        '
        Me.cmtopic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmtopic.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmtopic.Items.AddRange(New Object() {"z <Add new topic>"})
        Me.cmtopic.Location = New System.Drawing.Point(339, 10)
        Me.cmtopic.MaxDropDownItems = 60
        Me.cmtopic.Name = "cmtopic"
        Me.cmtopic.Size = New System.Drawing.Size(230, 24)
        Me.cmtopic.Sorted = True
        Me.cmtopic.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cmtopic, "Pull down to select or add a topic")
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(293, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Topic"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(292, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Source"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Title"
        '
        'tbsource
        '
        Me.tbsource.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbsource.Location = New System.Drawing.Point(340, 41)
        Me.tbsource.MaxLength = 120
        Me.tbsource.Name = "tbsource"
        Me.tbsource.Size = New System.Drawing.Size(227, 23)
        Me.tbsource.TabIndex = 2
        Me.tbsource.Text = "Your source for this info"
        Me.ToolTip1.SetToolTip(Me.tbsource, "Enter the source of this information")
        '
        'tbtitle
        '
        Me.tbtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbtitle.Location = New System.Drawing.Point(47, 40)
        Me.tbtitle.MaxLength = 120
        Me.tbtitle.Name = "tbtitle"
        Me.tbtitle.Size = New System.Drawing.Size(237, 23)
        Me.tbtitle.TabIndex = 1
        Me.tbtitle.Text = ""
        Me.ToolTip1.SetToolTip(Me.tbtitle, "Enter a title for this card")
        Me.tbtitle.WordWrap = False
        '
        'bxcontent
        '
        Me.bxcontent.AcceptsTab = True
        Me.bxcontent.AllowDrop = True
        Me.bxcontent.AutoSize = True
        Me.bxcontent.BackColor = System.Drawing.SystemColors.Info
        Me.bxcontent.ContextMenu = Me.cardmenu
        Me.bxcontent.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bxcontent.Location = New System.Drawing.Point(0, 66)
        Me.bxcontent.Name = "bxcontent"
        Me.bxcontent.Size = New System.Drawing.Size(569, 300)
        Me.bxcontent.TabIndex = 3
        Me.bxcontent.Text = ""
        Me.ToolTip1.SetToolTip(Me.bxcontent, "Paste or type your information in this area.")
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbradd, Me.tbrclear, Me.tbrdeletetopic, Me.ToolBarButton5, Me.colorfont, Me.bluefont, Me.Boldfont, Me.ToolBarButton10, Me.Gotoeditor, Me.ToolBarButton8, Me.ToolBarButton1, Me.ToolBarButton3, Me.ToolBarButton13, Me.ToolBarButton7, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton15, Me.ToolBarButton14, Me.ToolBarButton4, Me.ToolBarButton17, Me.ToolBarButton9, Me.ToolBarButton16, Me.ToolBarButton20, Me.ToolBarButton18, Me.ToolBarButton19, Me.quit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(20, 20)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(574, 28)
        Me.ToolBar1.TabIndex = 6
        '
        'tbradd
        '
        Me.tbradd.ImageIndex = 0
        Me.tbradd.ToolTipText = "Add this card to the collection"
        '
        'tbrclear
        '
        Me.tbrclear.ImageIndex = 1
        Me.tbrclear.ToolTipText = "Delete this card"
        '
        'tbrdeletetopic
        '
        Me.tbrdeletetopic.ImageIndex = 2
        Me.tbrdeletetopic.ToolTipText = "Delete this topic"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'colorfont
        '
        Me.colorfont.ImageIndex = 5
        Me.colorfont.ToolTipText = "Highlight"
        '
        'bluefont
        '
        Me.bluefont.ImageIndex = 6
        Me.bluefont.ToolTipText = "hightlite"
        '
        'Boldfont
        '
        Me.Boldfont.ImageIndex = 8
        Me.Boldfont.ToolTipText = "Bold"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Gotoeditor
        '
        Me.Gotoeditor.ImageIndex = 3
        Me.Gotoeditor.ToolTipText = "Open your Card File"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Enabled = False
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = False
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Enabled = False
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Enabled = False
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Enabled = False
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Enabled = False
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Enabled = False
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Enabled = False
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.Enabled = False
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Enabled = False
        '
        'ToolBarButton17
        '
        Me.ToolBarButton17.Enabled = False
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Enabled = False
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Enabled = False
        '
        'ToolBarButton20
        '
        Me.ToolBarButton20.Enabled = False
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.Enabled = False
        '
        'ToolBarButton19
        '
        Me.ToolBarButton19.Enabled = False
        '
        'quit
        '
        Me.quit.ImageIndex = 4
        Me.quit.ToolTipText = "Quit"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 50
        '
        'form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(574, 295)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(654, 363)
        Me.Menu = Me.MainMenu
        Me.Name = "form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Infobank"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
