Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Data.Sqlite
Imports SQLitePCL

Public Class ClsProtegerBase
    Public Shared Function ObtenerClave() As String

        Dim strPart1 As String = "WDl2IT"
        Dim strPart2 As String = "dxTCNwUjJ"
        Dim strPart3 As String = "tWkA0dA=="

        ' Concatenar las partes para formar la clave de cifrado en Base64
        Dim strClave As String = strPart1 & strPart2 & strPart3

        ' The joined fragments must form valid Base64, or FromBase64String throws FormatException.
        ' The decoded bytes are read as UTF-8, so the result is a text passphrase rather than raw
        ' key bytes.
        Dim derivedKey As Byte() = Convert.FromBase64String(strClave)
        Return Text.Encoding.UTF8.GetString(derivedKey)
    End Function
    ''' <summary>
    ''' Does the reverse of the decoding in ObtenerClave: the passphrase's UTF-8 bytes become a
    ''' Base64 string.
    ''' </summary>
    Public Shared Function Cifrarclave(paramClave As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(paramClave))

    End Function
    Public Shared Sub CifrarBase(paramBaseOriginal As String, paramBaseCifrada As String)
        Try
            ' Initializes the SQLitePCL native provider before any connection opens. The key,
            ' ATTACH KEY and sqlcipher_export statements depend on a SQLCipher-capable build.
            Batteries_V2.Init()


            ' Crear conexiones a las bases de datos
            Using sourceConnection As New SqliteConnection($"Data Source={paramBaseOriginal}")

                Using destConnection As New SqliteConnection($"Data Source={paramBaseCifrada}")

                    ' Abrir las conexiones
                    sourceConnection.Open()
                    destConnection.Open()

                    ' Clave de cifrado
                    Dim clave As String = ClsProtegerBase.ObtenerClave()

                    ' Ejecutar el comando PRAGMA para establecer la clave de cifrado
                    Dim cmd As SqliteCommand = destConnection.CreateCommand()
                    cmd.CommandText = $"PRAGMA key = '{clave}';"
                    cmd.ExecuteNonQuery()

                    ' KEY '' attaches the source file without encryption. The file path is passed
                    ' as a parameter.
                    cmd.CommandText = "ATTACH DATABASE @rutaBase AS plaintext KEY '';"
                    cmd.Parameters.AddWithValue("@rutaBase", paramBaseOriginal)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    ' The first argument is the target, so schema and data flow from plaintext
                    ' into the encrypted main.
                    cmd.CommandText = "SELECT sqlcipher_export('main', 'plaintext');"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "DETACH DATABASE plaintext;"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            ' Any exception ends here with a message box, and the method returns normally, so
            ' callers receive no failure signal.
            MsgBox("Error al cifrar la base de datos: " & ex.Message, vbCritical + vbOKOnly, "Error cifrado")
        End Try

    End Sub
    Public Shared Sub DescifrarBase(paramBaseCifrada As String, paramBaseDescifrada As String)

        Try
            Batteries_V2.Init()


            ' Crear una conexión a la base de datos cifrada

            Using cipherConnection As New SqliteConnection($"Data Source={paramBaseCifrada}")
                cipherConnection.Open()

                ' Clave de cifrado
                Dim clave As String = ClsProtegerBase.ObtenerClave()

                ' Configurar la clave de cifrado
                Dim cmd As SqliteCommand = cipherConnection.CreateCommand()
                cmd.CommandText = $"PRAGMA key = '{clave}';"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "ATTACH DATABASE @rutaBase AS plaintext KEY '';"
                cmd.Parameters.AddWithValue("@rutaBase", paramBaseDescifrada)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()

                ' With one argument, sqlcipher_export copies the keyed main database into the
                ' attached unencrypted file.
                cmd.CommandText = "SELECT sqlcipher_export('plaintext');"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "DETACH DATABASE plaintext;"
                cmd.ExecuteNonQuery()


            End Using
        Catch ex As Exception
            MsgBox("Error al descifrar la base de datos: " & ex.Message, vbCritical + vbOKOnly, "Error descifrado")
        End Try

    End Sub


End Class
