Partial Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'this call is required by the windows form designer
        InitializeComponent()

    End Sub

    'form overrides dispose to clean up the component list
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'required for windows form designer
    Private components As System.ComponentModel.IContainer

    'note: the following procedure is required by the windows form designer
    'it can be modified using the windows form designer. 
    'do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Main))
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.Collectionview = New System.Windows.Forms.ToolBarButton
        Me.Deletecollection = New System.Windows.Forms.ToolBarButton
        Me.Renamecollection = New System.Windows.Forms.ToolBarButton
        Me.Topicview = New System.Windows.Forms.ToolBarButton
        Me.Deletetopic = New System.Windows.Forms.ToolBarButton
        Me.RenameTopic = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Colorfont = New System.Windows.Forms.ToolBarButton
        Me.bluefont = New System.Windows.Forms.ToolBarButton
        Me.Boldfont = New System.Windows.Forms.ToolBarButton
        Me.Underlinefont = New System.Windows.Forms.ToolBarButton
        Me.Italicfont = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.Titlechange = New System.Windows.Forms.ToolBarButton
        Me.Topicchange = New System.Windows.Forms.ToolBarButton
        Me.SaveCard = New System.Windows.Forms.ToolBarButton
        Me.Printpreview = New System.Windows.Forms.ToolBarButton
        Me.cardprinting = New System.Windows.Forms.ToolBarButton
        Me.Quitprogram = New System.Windows.Forms.ToolBarButton
        Me.Deletecard = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton18 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolBarButton
        Me.Gotocard = New System.Windows.Forms.ToolBarButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.m_list = New System.Windows.Forms.ListBox
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Maincard = New System.Windows.Forms.RichTextBox
        Me.ContextMenumain = New System.Windows.Forms.ContextMenu
        Me.ctcut = New System.Windows.Forms.MenuItem
        Me.ctpaste = New System.Windows.Forms.MenuItem
        Me.ctcopy = New System.Windows.Forms.MenuItem
        Me.ctundo = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Mntype = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.Mnsize12 = New System.Windows.Forms.MenuItem
        Me.Mnsize14 = New System.Windows.Forms.MenuItem
        Me.Mnsize16 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MnPagesetup = New System.Windows.Forms.MenuItem
        Me.Mnprintpreview = New System.Windows.Forms.MenuItem
        Me.Mnprint = New System.Windows.Forms.MenuItem
        Me.Statelabel = New System.Windows.Forms.Label
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.lbSelectit = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 540)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.Collectionview, Me.Deletecollection, Me.Renamecollection, Me.Topicview, Me.Deletetopic, Me.RenameTopic, Me.ToolBarButton1, Me.Colorfont, Me.bluefont, Me.Boldfont, Me.Underlinefont, Me.Italicfont, Me.ToolBarButton6, Me.Titlechange, Me.Topicchange, Me.SaveCard, Me.Printpreview, Me.cardprinting, Me.Quitprogram, Me.Deletecard, Me.ToolBarButton3, Me.ToolBarButton7, Me.ToolBarButton4, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton5, Me.ToolBarButton2, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton17, Me.ToolBarButton18, Me.ToolBarButton19, Me.Gotocard})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList2
        Me.ToolBar1.Location = New System.Drawing.Point(3, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(827, 28)
        Me.ToolBar1.TabIndex = 2
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Underneath
        Me.ToolBar1.Wrappable = False
        '
        'Collectionview
        '
        Me.Collectionview.ImageIndex = 0
        Me.Collectionview.ToolTipText = "See your collections"
        '
        'Deletecollection
        '
        Me.Deletecollection.ImageIndex = 1
        Me.Deletecollection.ToolTipText = "Delete a collection"
        '
        'Renamecollection
        '
        Me.Renamecollection.ImageIndex = 2
        Me.Renamecollection.ToolTipText = "Rename a collection"
        '
        'Topicview
        '
        Me.Topicview.ImageIndex = 3
        Me.Topicview.ToolTipText = "See the topics in the collection"
        '
        'Deletetopic
        '
        Me.Deletetopic.ImageIndex = 4
        Me.Deletetopic.ToolTipText = "Delete a Topic"
        '
        'RenameTopic
        '
        Me.RenameTopic.ImageIndex = 5
        Me.RenameTopic.ToolTipText = "Rename a Topic"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = False
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Colorfont
        '
        Me.Colorfont.ImageIndex = 6
        Me.Colorfont.ToolTipText = "Highliter"
        '
        'bluefont
        '
        Me.bluefont.ImageIndex = 14
        Me.bluefont.ToolTipText = "highlight"
        '
        'Boldfont
        '
        Me.Boldfont.ImageIndex = 7
        Me.Boldfont.ToolTipText = "Bold text"
        '
        'Underlinefont
        '
        Me.Underlinefont.ImageIndex = 8
        Me.Underlinefont.ToolTipText = "Underline text"
        '
        'Italicfont
        '
        Me.Italicfont.ImageIndex = 9
        Me.Italicfont.ToolTipText = "Italic text"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Enabled = False
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Titlechange
        '
        Me.Titlechange.ImageIndex = 10
        Me.Titlechange.ToolTipText = "Change the title of this card"
        '
        'Topicchange
        '
        Me.Topicchange.Enabled = False
        Me.Topicchange.ImageIndex = 16
        Me.Topicchange.ToolTipText = "Change the card topic"
        Me.Topicchange.Visible = False
        '
        'SaveCard
        '
        Me.SaveCard.ImageIndex = 11
        Me.SaveCard.ToolTipText = "Save the edited card"
        '
        'Printpreview
        '
        Me.Printpreview.Enabled = False
        Me.Printpreview.ImageIndex = 18
        Me.Printpreview.ToolTipText = "Print Preview"
        Me.Printpreview.Visible = False
        '
        'cardprinting
        '
        Me.cardprinting.Enabled = False
        Me.cardprinting.ImageIndex = 17
        Me.cardprinting.ToolTipText = "Print this card"
        Me.cardprinting.Visible = False
        '
        'Quitprogram
        '
        Me.Quitprogram.Enabled = False
        Me.Quitprogram.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.Quitprogram.ToolTipText = "Exit Editor"
        '
        'Deletecard
        '
        Me.Deletecard.ImageIndex = 12
        Me.Deletecard.ToolTipText = "Delete this card"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Enabled = False
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Enabled = False
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Enabled = False
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Enabled = False
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Enabled = False
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Enabled = False
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Enabled = False
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Enabled = False
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Enabled = False
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Enabled = False
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Enabled = False
        '
        'ToolBarButton17
        '
        Me.ToolBarButton17.Enabled = False
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.Enabled = False
        '
        'ToolBarButton19
        '
        Me.ToolBarButton19.Enabled = False
        '
        'Gotocard
        '
        Me.Gotocard.ImageIndex = 13
        Me.Gotocard.ToolTipText = "Exit the editor"
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'm_list
        '
        Me.m_list.BackColor = System.Drawing.SystemColors.Info
        Me.m_list.Dock = System.Windows.Forms.DockStyle.Left
        Me.m_list.HorizontalScrollbar = True
        Me.m_list.Location = New System.Drawing.Point(3, 28)
        Me.m_list.Name = "m_list"
        Me.m_list.Size = New System.Drawing.Size(133, 511)
        Me.m_list.Sorted = True
        Me.m_list.TabIndex = 3
        '
        'Splitter2
        '
        Me.Splitter2.Location = New System.Drawing.Point(136, 28)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 512)
        Me.Splitter2.TabIndex = 4
        Me.Splitter2.TabStop = False
        '
        'Maincard
        '
        Me.Maincard.AcceptsTab = True
        Me.Maincard.ContextMenu = Me.ContextMenumain
        Me.Maincard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Maincard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Maincard.Location = New System.Drawing.Point(139, 28)
        Me.Maincard.Name = "Maincard"
        Me.Maincard.Size = New System.Drawing.Size(691, 512)
        Me.Maincard.TabIndex = 5
        Me.Maincard.Text = ""
        '
        'ContextMenumain
        '
        Me.ContextMenumain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctcut, Me.ctpaste, Me.ctcopy, Me.ctundo, Me.MenuItem1, Me.MenuItem6})
        '
        'ctcut
        '
        Me.ctcut.Index = 0
        Me.ctcut.Text = "Cut"
        '
        'ctpaste
        '
        Me.ctpaste.Index = 1
        Me.ctpaste.Text = "Paste"
        '
        'ctcopy
        '
        Me.ctcopy.Index = 2
        Me.ctcopy.Text = "Copy"
        '
        'ctundo
        '
        Me.ctundo.Index = 3
        Me.ctundo.Text = "Undo"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mntype, Me.MenuItem2})
        Me.MenuItem1.Text = "Fonts"
        '
        'Mntype
        '
        Me.Mntype.Index = 0
        Me.Mntype.Text = "General"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnsize12, Me.Mnsize14, Me.Mnsize16})
        Me.MenuItem2.Text = "Arial"
        '
        'Mnsize12
        '
        Me.Mnsize12.Index = 0
        Me.Mnsize12.Text = "12"
        '
        'Mnsize14
        '
        Me.Mnsize14.Index = 1
        Me.Mnsize14.Text = "14"
        '
        'Mnsize16
        '
        Me.Mnsize16.Index = 2
        Me.Mnsize16.Text = "16"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnPagesetup, Me.Mnprintpreview, Me.Mnprint})
        Me.MenuItem6.Text = "Print"
        '
        'MnPagesetup
        '
        Me.MnPagesetup.Index = 0
        Me.MnPagesetup.Text = "Page setup"
        '
        'Mnprintpreview
        '
        Me.Mnprintpreview.Index = 1
        Me.Mnprintpreview.Text = "Print preview"
        '
        'Mnprint
        '
        Me.Mnprint.Index = 2
        Me.Mnprint.Text = "Print"
        '
        'Statelabel
        '
        Me.Statelabel.AutoSize = True
        Me.Statelabel.BackColor = System.Drawing.Color.Transparent
        Me.Statelabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Statelabel.ForeColor = System.Drawing.Color.Brown
        Me.Statelabel.Location = New System.Drawing.Point(360, 8)
        Me.Statelabel.Name = "Statelabel"
        Me.Statelabel.Size = New System.Drawing.Size(69, 19)
        Me.Statelabel.TabIndex = 6
        Me.Statelabel.Text = "Statelabel"
        Me.Statelabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Statelabel.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowPrintToFile = False
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(325, 58)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'lbSelectit
        '
        Me.lbSelectit.BackColor = System.Drawing.SystemColors.Window
        Me.lbSelectit.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSelectit.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lbSelectit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbSelectit.Location = New System.Drawing.Point(232, 88)
        Me.lbSelectit.Name = "lbSelectit"
        Me.lbSelectit.Size = New System.Drawing.Size(400, 88)
        Me.lbSelectit.TabIndex = 7
        Me.lbSelectit.Text = "lbSelectit"
        Me.lbSelectit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(168, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 40)
        Me.Label1.TabIndex = 8
        '
        'Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(830, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbSelectit)
        Me.Controls.Add(Me.Statelabel)
        Me.Controls.Add(Me.Maincard)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.m_list)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Splitter1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.Text = "Main"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Gotocard As System.Windows.Forms.ToolBarButton
    Friend WithEvents Collectionview As System.Windows.Forms.ToolBarButton
    Friend WithEvents Deletecollection As System.Windows.Forms.ToolBarButton
    Friend WithEvents Topicview As System.Windows.Forms.ToolBarButton
    Friend WithEvents Deletetopic As System.Windows.Forms.ToolBarButton
    Friend WithEvents Deletecard As System.Windows.Forms.ToolBarButton
    Friend WithEvents Colorfont As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ContextMenumain As System.Windows.Forms.ContextMenu
    Friend WithEvents Maincard As System.Windows.Forms.RichTextBox
    Friend WithEvents ctcut As System.Windows.Forms.MenuItem
    Friend WithEvents ctpaste As System.Windows.Forms.MenuItem
    Friend WithEvents ctundo As System.Windows.Forms.MenuItem
    Friend WithEvents ctcopy As System.Windows.Forms.MenuItem
    Friend WithEvents SaveCard As System.Windows.Forms.ToolBarButton
    Friend WithEvents Boldfont As System.Windows.Forms.ToolBarButton
    Friend WithEvents Underlinefont As System.Windows.Forms.ToolBarButton
    Friend WithEvents Italicfont As System.Windows.Forms.ToolBarButton
    Friend WithEvents Quitprogram As System.Windows.Forms.ToolBarButton
    Friend WithEvents m_list As System.Windows.Forms.ListBox
    Friend WithEvents Titlechange As System.Windows.Forms.ToolBarButton
    Friend WithEvents Topicchange As System.Windows.Forms.ToolBarButton
    Friend WithEvents Statelabel As System.Windows.Forms.Label
    Friend WithEvents cardprinting As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Printpreview As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Renamecollection As System.Windows.Forms.ToolBarButton
    Friend WithEvents RenameTopic As System.Windows.Forms.ToolBarButton
    Friend WithEvents lbSelectit As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MnPagesetup As System.Windows.Forms.MenuItem
    Friend WithEvents Mnprintpreview As System.Windows.Forms.MenuItem
    Friend WithEvents Mnprint As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnsize12 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnsize14 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnsize16 As System.Windows.Forms.MenuItem
    Friend WithEvents Mntype As System.Windows.Forms.MenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents bluefont As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton18 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton19 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

#End Region

End Class
