''' <summary>
''' A MenuStrip subclass that adds no members, so it behaves as a plain MenuStrip wherever it is
''' used.
''' </summary>
Public Class MenuStripEx
    Inherits MenuStrip
End Class
