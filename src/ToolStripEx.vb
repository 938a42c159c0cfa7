''' <summary>
''' A ToolStrip subclass whose constructor only calls the base constructor.
''' </summary>
Public Class ToolStripEx
    Inherits ToolStrip

    Public Sub New()
        MyBase.New()
    End Sub
End Class
