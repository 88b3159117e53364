' Stand-in for Windows Media Player's ActiveX control (AxWMPLib.AxWindowsMediaPlayer), which needs
' COM and is not rebuilt: a label that shows the clip it was asked to play, and that Stop stopped it.
Namespace Global.AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Label
        Implements System.ComponentModel.ISupportInitialize

        Private clip As String
        Public Property ContainingControl As System.Windows.Forms.ContainerControl
        Public Property OcxState As System.Windows.Forms.AxHost.State

        Public Property URL() As String
            Get
                Return clip
            End Get
            Set(ByVal value As String)
                clip = value
                Text = "Playing " & value
            End Set
        End Property

        ' The player's controls (stop) are this control's own.
        Public ReadOnly Property Ctlcontrols() As AxWindowsMediaPlayer
            Get
                Return Me
            End Get
        End Property

        Public Sub [stop]()
            Text = "Stopped " & clip
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
