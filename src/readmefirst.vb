Public Class readmefirst

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub readmefirst_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadFile throws if the file is missing or not RTF; otherwise it replaces the placeholder
        ' text.
        RThowto.LoadFile(infobankfolder & "/User_guide.rtf")
    End Sub

    Private Sub btcloseme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btcloseme.Click
        Me.Close()
    End Sub
End Class
