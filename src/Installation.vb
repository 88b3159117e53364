''' <summary>
''' The installation folder: infobank beside Infobank.exe, where the build copies the data.
''' </summary>
Public Module Installation
    Public infobankfolder As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "infobank")
End Module
