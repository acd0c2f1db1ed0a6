Imports Subastas

Public Class InicioTests
    Implements IDisposable

    ''' <summary>
    ''' Only a new database: this test stores its own representative and bid.
    ''' </summary>
    Public Sub New()
        NuevaBase()
    End Sub

    ''' <summary>
    ''' The answer closes the main form itself, so Limpiar is enough; the timer must still go, since
    ''' the next test may run on another thread.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Limpiar()
    End Sub

    ''' <summary>The program started as My.MyApplication starts it.</summary>
    <Fact>
    Public Sub ArrancaConSubastaTiposRepresentanteYOfertas()
        Sql("insert into Representante values ('2', 'P123', 'Ana Pérez')")
        ' Only the garantía PDF is stored, so the grid shows 1 for it and 0 for pago; the two
        ' bidders add up to 60,5 + 39,5 = 100.
        Sql("insert into Ofertas (Clave, NumProp, NumSubasta, Importe, Garantia) values ('k1', 102, 3, 41000, @p0)", New Byte() {1, 2})
        Sql("insert into Licitadores (CodOferta, CodTipo, Dni, Nombre, Porcentaje) values (1, '2', 'P1', 'Uno', 60.5), (1, '2', 'P2', 'Dos', 39.5)")
        ' A leftover numbered folder under the same root as g_strPathTemp; start-up must remove it
        ' and create the one named by the current process id.
        Dim raiz As String = Path.Combine(Environ("Temp"), "Subastas")
        Dim muerta As String = Path.Combine(raiz, "999999")
        Directory.CreateDirectory(muerta)
        Dim titulo As String = Nothing, tipos As New List(Of String), tipo As Object = Nothing, dni As String = Nothing
        Dim fila As New List(Of String)
        ' The answer runs inside app.Run's message loop once the main form is visible. It only
        ' copies what it reads and closes the form, which ends Run, so the asserts run afterwards
        ' on this thread.
        AlAbrir("FrmOfertas", Sub(f)
                                  Dim frm As FrmOfertas = DirectCast(f, FrmOfertas)
                                  titulo = frm.LblSubasta.Text
                                  For Each r As DataRowView In frm.CmbTipo.Items
                                      tipos.Add(r("Tipo").ToString)
                                  Next
                                  tipo = frm.CmbTipo.SelectedValue
                                  dni = frm.TxtDni.Text & "|" & frm.TxtNombre.Text
                                  For Each c As DataGridViewCell In frm.DtgOfertas.Rows(0).Cells
                                      fila.Add(c.OwningColumn.Name & "=" & Convert.ToString(c.Value))
                                  Next
                                  frm.Close()
                              End Sub)
        Dim app As New Global.Subastas.My.MyApplication
        app.Run(New String() {})
        Assert.Equal("Subasta de inmuebles 2026/01", titulo)
        Assert.Equal({"NIF/CIF/NIE", "Pasaporte"}, tipos)
        Assert.Equal("2", tipo)
        Assert.Equal("P123|Ana Pérez", dni)
        Assert.Contains("ClmNumPropiedad=102", fila)
        Assert.Contains("clmLicitadores=2", fila)
        Assert.Contains("ClmPorcen=100", fila)
        Assert.Contains("ClmPdfGarantia=1", fila)
        Assert.Contains("ClmPdfPago=0", fila)
        Assert.False(Directory.Exists(muerta))
        Assert.True(Directory.Exists(Path.Combine(raiz, CStr(Process.GetCurrentProcess().Id))))
    End Sub
End Class
