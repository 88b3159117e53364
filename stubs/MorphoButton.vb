' Stand-in for the third-party MorphoButton control, which no package serves: a plain Button.
Namespace Global.MorphoButton
    Public Class MorphoButton
        Inherits System.Windows.Forms.Button
    End Class
End Namespace
