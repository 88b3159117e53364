''' <summary>
''' One collection rename, kept in collectionset.bin.
''' </summary>
<Serializable()> Public Class CollectionUpdate
    Public oldCollectionname As String
    Public newCollectionname As String
End Class
