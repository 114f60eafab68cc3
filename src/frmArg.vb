''' <summary>
''' Declares the frmArg form; the class body adds no code.
''' </summary>
Public Class frmArg

End Class
