''' <summary>
''' Declares the MatrixConfig class; its body defines no members or behavior.
''' </summary>
Public Class MatrixConfig

End Class
