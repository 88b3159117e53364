''' <summary>
''' One entry of the card register (regcardlist.bin): the card's number names its file inside
''' its collection and topic folders.
''' </summary>
<Serializable()> Public Class Card
    Public cdnumber As Integer
    Public Title As String
    Public Topic As String
    Public Cdcollection As String
    Public Source As String
    Public cddate As Date
End Class
