' At startup, gives each instance its own temporary folder named after its process ID. It then
' removes the folders left behind by instances that have exited.
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As StartupEventArgs) Handles Me.Startup
            ' Carpeta temporal propia de este proceso
            Subastas.Globales.g_strPathTemp = Subastas.Globales.g_strPathTemp & CStr(Process.GetCurrentProcess().Id) & "\"
            If Not IO.Directory.Exists(Subastas.Globales.g_strPathTemp) Then
                IO.Directory.CreateDirectory(Subastas.Globales.g_strPathTemp)
            End If

            ' Borrar las carpetas temporales de procesos que ya no existen
            Dim strCarpeta As String
            For Each strCarpeta In IO.Directory.GetDirectories(Environ("Temp") & "\Subastas")
                Try
                    ' GetProcessById throws for an ended process, and CInt throws for a
                    ' non-numeric folder name. Either case leads to deletion, and deletion errors
                    ' are ignored.
                    Process.GetProcessById(CInt(IO.Path.GetFileName(strCarpeta)))
                Catch ex As Exception
                    Try
                        IO.Directory.Delete(strCarpeta, True)
                    Catch ex2 As Exception
                    End Try
                End Try
            Next
        End Sub

    End Class
End Namespace
