''' <summary>
''' Declares an empty class that has no members and no behaviour.
''' </summary>
Class cEMPRESA
End Class
