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
    Private Fallo As Exception
    Private Ultima As DateTime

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

    ''' <summary>The PDFs of the sample bids: garantía, pago, declaración.</summary>
    Friend ReadOnly G As Byte() = {1, 1, 1}, P As Byte() = {2, 2}, D As Byte() = {3}

    ''' <summary>Two complete bids, two bidders each: 1 on property 102 (round 3), 2 on 101 (round 1).</summary>
    Friend Sub Sembrar()
        Sql("insert into Ofertas (Clave, NumProp, NumSubasta, Importe, Garantia, Pago, Declaracion) values ('c1', 102, 3, 41000, @p0, @p1, @p2)", G, P, D)
        Sql("insert into Ofertas (Clave, NumProp, NumSubasta, Importe, Garantia, Pago, Declaracion) values ('c2', 101, 1, 100000, @p0, @p1, @p2)", G, P, D)
        Sql("insert into Licitadores (CodOferta, CodTipo, Dni, Nombre, Porcentaje) values (1, '2', 'P1', 'Uno', 60.5), (1, '1', '12345678Z', 'Dos', 39.5), (2, '2', 'P3', 'Tres', 50), (2, '2', 'P4', 'Cuatro', 50)")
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
        Ultima = Now
        Arrancar()
    End Sub

    Private Sub Arrancar()
        If Reloj Is Nothing Then
            Reloj = New Timer With {.Interval = 50}
            AddHandler Reloj.Tick, AddressOf Atender
            Reloj.Start()
        End If
    End Sub

    Private Sub Atender(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Only the window in front: the others are disabled while a modal one is open.
            If Not f.Visible OrElse Not f.Enabled OrElse Atendidas.Contains(f) Then Continue For
            Dim i As Integer = Pendientes.FindIndex(Function(p) p.Key = f.GetType().Name)
            If i < 0 Then Continue For
            Dim accion As Action(Of Form) = Pendientes(i).Value
            Pendientes.RemoveAt(i)
            Atendidas.Add(f)
            Ultima = Now
            ' This timer stays busy until the action ends; a new one answers the windows it opens.
            DirectCast(sender, Timer).Dispose()
            Reloj = Nothing
            Arrancar()
            Try
                accion(f)
            Catch ex As Exception
                ' The window is closed, so that the test goes on to report the failure.
                Fallo = If(Fallo, ex)
                f.Close()
            End Try
            Return
        Next
        ' A modal window that nothing answers fails the test instead of blocking it; so does a
        ' modal loop left running with no window usable (each time, one loop is ended).
        If (Now - Ultima).TotalSeconds <= 15 Then Return
        Dim modal As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.Enabled)
        If modal IsNot Nothing Then
            Fallo = If(Fallo, New TimeoutException("Unanswered window: " & modal.GetType().Name & " " & modal.Text))
            Ultima = Now
            modal.Close()
        ElseIf Not Application.OpenForms.Cast(Of Form).Any(Function(x) x.Visible AndAlso x.Enabled) Then
            Fallo = If(Fallo, New TimeoutException("No window left usable"))
            Ultima = Now
            Application.ExitThread()
        End If
    End Sub

    ''' <summary>No answer left waiting.</summary>
    Friend Sub Olvidar()
        Pendientes.Clear()
        Atendidas.Clear()
    End Sub

    ''' <summary>No answer left waiting, nor a timer on the thread of a test that ended.</summary>
    Friend Sub Limpiar()
        Olvidar()
        ' A timer ticks only on its own thread, and the next test may run on another.
        Reloj?.Dispose()
        Reloj = Nothing
    End Sub

    ''' <summary>The program's main window, shown as the program shows it (My.Forms default instance).</summary>
    Friend Function Principal() As FrmOfertas
        Dim frm As FrmOfertas = Global.Subastas.My.MyProject.Forms.FrmOfertas
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Closes every window a test left open.</summary>
    Friend Sub CerrarTodo()
        Limpiar()
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            f.Close()
        Next
        Application.DoEvents()
        Dim ex As Exception = Fallo
        Fallo = Nothing
        If ex IsNot Nothing Then Throw New Exception("In a window: " & ex.ToString())
    End Sub

    ''' <summary>Raises a control's event through its protected On… method, as a user's action does.</summary>
    Friend Sub Disparar(control As Control, metodo As String, args As EventArgs)
        control.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>Answers the next open-file dialog with the file at ruta.</summary>
    Friend Sub ElegirFichero(ruta As String)
        AlAbrir("DialogForm", Sub(f)
                                  f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = ruta
                                  f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                              End Sub)
    End Sub

    ''' <summary>Answers the next folder dialog: OK with ruta, or Cancel when ruta is Nothing.</summary>
    Friend Sub ElegirCarpeta(ruta As String)
        AlAbrir("DialogForm", Sub(f)
                                  If ruta IsNot Nothing Then
                                      Dim dialogo = CType(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FolderBrowserDialog)
                                      dialogo.SelectedPath = ruta
                                  End If
                                  f.DialogResult = If(ruta Is Nothing, DialogResult.Cancel, DialogResult.OK)
                              End Sub)
    End Sub

    ''' <summary>A small file with random bytes standing for a PDF.</summary>
    Friend Function Pdf(nombre As String) As String
        Dim ruta As String = Path.Combine(Path.GetTempPath(), nombre & ".pdf")
        Dim bytes(63) As Byte
        Dim azar As New Random()
        azar.NextBytes(bytes)
        File.WriteAllBytes(ruta, bytes)
        Return ruta
    End Function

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
