Imports Microsoft.Data.Sqlite
Public Class ClsOperBBDD

    Public Shared Function ObtenerConexion() As SqliteConnection
        ' Abre la conexión a la base de datos
        Dim conn As New SqliteConnection($"Data Source={IO.Path.Combine(Application.StartupPath, "Subastas.db")}")
        conn.Open()

        ' Clave de cifrado
        Dim clave As String = ClsProtegerBase.ObtenerClave()

        ' Ejecutar el comando PRAGMA para establecer la clave de cifrado
        Dim cmd As SqliteCommand = conn.CreateCommand()
        ' The key must be set before anything else reads the file, so it runs straight after Open.
        cmd.CommandText = $"PRAGMA key = '{clave}'"
        cmd.ExecuteNonQuery()
        Return conn
    End Function
End Class
