''' <summary>
''' Valores comunes a toda la aplicación.
''' </summary>
Module Globales
    ''' <summary>
    ''' Carpeta temporal de la aplicación; al arrancar se le añade el id del proceso.
    ''' </summary>
    Public g_strPathTemp As String = Environ("Temp") & "\Subastas\"
End Module
