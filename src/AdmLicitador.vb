''' <summary>
''' Declares an empty class that has no members and no behaviour.
''' </summary>
Public Class AdmLicitador
End Class
