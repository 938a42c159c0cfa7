''' <summary>
''' Empty Main gives the test assembly an entry point and does nothing.
''' </summary>
Module Entrada
    Sub Main()
    End Sub
End Module
