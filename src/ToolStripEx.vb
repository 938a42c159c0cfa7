Public Class ToolStripEx
    Inherits ToolStrip
End Class
