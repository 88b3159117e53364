Option Strict Off
Option Explicit On
Public Class Videos

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Videos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Overrides the designer's Top of 40: Label1 spans 24 to 48, so 56 leaves an 8-pixel gap
        ' beneath it.
        GroupBox1.Top = 56
        GroupBox1.Left = 56
    End Sub

    Private Sub btExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btexit.Click
        Me.Close()
    End Sub

    Private Sub Playadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Playadd.Click
        ' Setting URL replaces whichever clip is loaded, and both clips must sit in the
        ' installation folder.
        AxWindowsMediaPlayer1.URL = infobankfolder & "/cardaddsession.wmv"
    End Sub

    Private Sub Playedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Playedit.Click
        AxWindowsMediaPlayer1.URL = infobankfolder & "/cardeditsession.wmv"
    End Sub

    Private Sub btstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btstop.Click
        AxWindowsMediaPlayer1.Ctlcontrols.stop()
    End Sub

End Class
