''' <summary>
''' Declares a class whose body is empty, so it adds no members or behavior of its own.
''' </summary>
Public Class frmDebug

End Class
