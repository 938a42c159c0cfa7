Public Module modLocal
    ' The name of the program that uses this library (window titles).
    Public strNomeSistema As String = ""
End Module
