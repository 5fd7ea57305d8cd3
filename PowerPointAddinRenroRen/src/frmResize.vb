''' <summary>
''' Declares an empty frmResize form class with no members of its own.
''' </summary>
Public Class frmResize

End Class
