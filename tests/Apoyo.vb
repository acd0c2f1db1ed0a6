Imports System.Reflection
Imports Microsoft.Data.Sqlite

''' <summary>
''' Helpers for the tests: a fresh keyed database, and answers to the modal windows that would
''' block the test's thread.
''' </summary>
Friend Module Apoyo
    Private ReadOnly Pendientes As New List(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly Atendidas As New HashSet(Of Form)
    Private Reloj As Timer

    ''' <summary>Subastas.db beside the runner, made anew from Subastas.sql and keyed by CifrarBase.</summary>
    Friend Sub NuevaBase()
        Dim plana As String = Path.Combine(Application.StartupPath, "plana.db")
        Dim base As String = Path.Combine(Application.StartupPath, "Subastas.db")
        SqliteConnection.ClearAllPools()
        File.Delete(plana)
        File.Delete(base)
        Using con As New SqliteConnection("Data Source=" & plana)
            con.Open()
            Using cmd As SqliteCommand = con.CreateCommand()
                cmd.CommandText = File.ReadAllText(Path.Combine(Application.StartupPath, "Subastas.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        SqliteConnection.ClearAllPools()
        ClsProtegerBase.CifrarBase(plana, base)
        SqliteConnection.ClearAllPools()
        File.Delete(plana)
    End Sub

    ''' <summary>Runs SQL on the program's database; parameters are @p0, @p1 …; returns the first value.</summary>
    Friend Function Sql(texto As String, ParamArray valores() As Object) As Object
        Using con As SqliteConnection = ClsOperBBDD.ObtenerConexion()
            Using cmd As SqliteCommand = con.CreateCommand()
                cmd.CommandText = texto
                For i As Integer = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Runs accion, from the message loop, on the next visible window of the type named tipo
    ''' (MessageBoxForm for MsgBox, FileDialogForm, FolderBrowserDialog…).
    ''' </summary>
    Friend Sub AlAbrir(tipo As String, accion As Action(Of Form))
        Pendientes.Add(New KeyValuePair(Of String, Action(Of Form))(tipo, accion))
        If Reloj Is Nothing Then
            Reloj = New Timer With {.Interval = 50}
            AddHandler Reloj.Tick, AddressOf Atender
            Reloj.Start()
        End If
    End Sub

    Private Sub Atender(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Atendidas.Contains(f) Then Continue For
            Dim i As Integer = Pendientes.FindIndex(Function(p) p.Key = f.GetType().Name)
            If i < 0 Then Continue For
            Dim accion As Action(Of Form) = Pendientes(i).Value
            Pendientes.RemoveAt(i)
            Atendidas.Add(f)
            ' Out of the tick, so that the timer goes on in the windows the action opens.
            f.BeginInvoke(accion, f)
            Return
        Next
    End Sub

    ''' <summary>No answer left waiting from a test that failed.</summary>
    Friend Sub Limpiar()
        Pendientes.Clear()
        Atendidas.Clear()
    End Sub

    ''' <summary>What a message box said; filled when it is answered.</summary>
    Friend Class Aviso
        Public Titulo As String
        Public Texto As String
    End Class

    ''' <summary>Answers the next message box with respuesta.</summary>
    Friend Function Responder(Optional respuesta As DialogResult = DialogResult.OK) As Aviso
        Dim aviso As New Aviso
        AlAbrir("MessageBoxForm", Sub(f)
                                      aviso.Titulo = f.Text
                                      aviso.Texto = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                      f.DialogResult = respuesta
                                  End Sub)
        Return aviso
    End Function
End Module
