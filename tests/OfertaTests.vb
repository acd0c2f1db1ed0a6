Imports Subastas

''' <summary>The bid screens, joined as the program joins them.</summary>
Public Class OfertaTests
    Implements IDisposable

    ''' <summary>The document type FrmLicitador showed when it opened.</summary>
    Private tipoMostrado As Object

    ''' <summary>
    ''' Each test starts from the empty schema; tests that need the sample bids call Sembrar
    ''' themselves.
    ''' </summary>
    Public Sub New()
        NuevaBase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CerrarTodo()
    End Sub

    ''' <summary>TlbNuevo: the property search opens by itself; numProp is double-clicked, then accion runs on the bid form.</summary>
    Private Sub NuevaOferta(frm As FrmOfertas, numProp As Integer, accion As Action(Of FrmOferta), Optional orden As List(Of String) = Nothing)
        ' Both answers are queued before TlbNuevo is clicked, since the click does not return
        ' while the modal windows it opens are up; the FrmOferta answer waits, matched by type,
        ' until that form is shown.
        AlAbrir("FrmViviendas", Sub(f)
                                    Dim v As FrmViviendas = DirectCast(f, FrmViviendas)
                                    ' Every row is walked: its number goes to orden when one is
                                    ' given, and the row whose number is numProp becomes current,
                                    ' which the double-click then picks.
                                    For Each fila As DataGridViewRow In v.DtgViviendas.Rows
                                        orden?.Add(CStr(fila.Cells("ClmNumPropiedad").Value))
                                        If CInt(fila.Cells("ClmNumPropiedad").Value) = numProp Then v.DtgViviendas.CurrentCell = fila.Cells("ClmNumPropiedad")
                                    Next
                                    Disparar(v.DtgViviendas, "OnDoubleClick", EventArgs.Empty)
                                End Sub)
        AlAbrir("FrmOferta", Sub(f) accion(DirectCast(f, FrmOferta)))
        frm.TlbNuevo.PerformClick()
    End Sub

    ''' <summary>Edits the bid on grid row fila by double-clicking it.</summary>
    Private Sub EditarOferta(frm As FrmOfertas, fila As Integer, accion As Action(Of FrmOferta))
        ' Queued first, because the double-click opens the modal bid form and does not return
        ' until it closes; the current cell and the event's arguments both point at row fila.
        AlAbrir("FrmOferta", Sub(f) accion(DirectCast(f, FrmOferta)))
        frm.DtgOfertas.CurrentCell = frm.DtgOfertas.Rows(fila).Cells("ClmNumPropiedad")
        Disparar(frm.DtgOfertas, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, fila))
    End Sub

    ''' <summary>
    ''' FrmLicitador through the bid form's toolbar (editar: the current bidder); returns the title
    ''' of the message shown, else the document error, else "" when the bidder was taken.
    ''' </summary>
    Private Function Licitador(o As FrmOferta, tipo As String, dni As String, nombre As String, porcentaje As String, Optional editar As Boolean = False) As String
        ' resultado stays empty when Añadir closes the window, that is, when the bidder was taken.
        Dim resultado As String = ""
        AlAbrir("FrmLicitador", Sub(f)
                                    Dim l As FrmLicitador = DirectCast(f, FrmLicitador)
                                    tipoMostrado = l.CmbTipo.SelectedValue
                                    If tipo IsNot Nothing Then l.CmbTipo.SelectedValue = tipo
                                    l.TxtDni.Text = dni
                                    l.TxtNombre.Text = nombre
                                    l.TxtPorcentaje.Text = porcentaje
                                    ' A message answer is queued in case Añadir shows one. Olvidar
                                    ' then drops it if it was unused, and with it every other
                                    ' waiting answer.
                                    Dim aviso As Aviso = Responder()
                                    l.BtnAñadir.PerformClick()
                                    Olvidar()
                                    If Not l.IsDisposed Then
                                        ' aviso.Titulo is still Nothing when no box was shown, so
                                        ' the error on TxtDni is taken instead; Salir then closes
                                        ' the window so that the toolbar click below returns.
                                        resultado = If(aviso.Titulo, l.ErrorProvider1.GetError(l.TxtDni))
                                        l.BtnSalir.PerformClick()
                                    End If
                                End Sub)
        If editar Then o.TlbEditar.PerformClick() Else o.TlbNuevo.PerformClick()
        Return resultado
    End Function

    ''' <summary>A new bid with two bidders and three PDFs is saved and shown.</summary>
    <Fact>
    Public Sub NuevaOfertaSeGrabaYSeMuestra()
        Dim frm As FrmOfertas = Principal()
        ' Files of random bytes, so each stored PDF can be told apart by its content.
        Dim pdfs As String() = {Pdf("g"), Pdf("p"), Pdf("d")}
        Dim orden As New List(Of String), rondas As New List(Of String)
        Dim garantia As String = Nothing, aviso As Aviso = Nothing, fallo As Aviso = Nothing
        NuevaOferta(frm, 102, Sub(o)
                                  rondas.AddRange(o.CmbNumSubasta.Items.Cast(Of String))
                                  garantia = o.TxtGarantia.Text
                                  Licitador(o, "2", "P1", "Uno", "50,5")
                                  Licitador(o, "1", "12345678Z", "Dos", "49,5")
                                  ElegirFichero(pdfs(0))
                                  o.BtnExplorargaran.PerformClick()
                                  ElegirFichero(pdfs(1))
                                  o.BtnExplorarpago.PerformClick()
                                  ElegirFichero(pdfs(2))
                                  o.BtnExplorarDeclaracion.PerformClick()
                                  o.CmbNumSubasta.SelectedItem = "3"
                                  o.TxtImporte.Text = "40000"
                                  ' The second bidder fails once; the next Grabar updates the bid already inserted.
                                  Sql("create trigger Falla before insert on Licitadores when new.Nombre = 'Dos' begin select raise(abort, 'x'); end")
                                  fallo = Responder()
                                  o.BtnGrabar.PerformClick()
                                  Sql("drop trigger Falla")
                                  aviso = Responder()
                                  o.BtnGrabar.PerformClick()
                                  o.BtnSalir.PerformClick()
                              End Sub, orden)
        Assert.Equal({"101", "102", "103"}, orden)
        ' Property 102 offers rounds 1 and 3; its guarantee is shown with a dot for thousands and
        ' a comma for decimals.
        Assert.Equal({"1", "3"}, rondas)
        Assert.Equal("2.500,50", garantia)
        Assert.Equal("Grabar licitadores", fallo.Titulo)
        Assert.Equal("Oferta grabada correctamente", aviso.Texto)
        ' The program generated a 32-character key for the bid.
        Assert.Equal(1L, Sql("select count(*) from Ofertas where NumProp = 102 and NumSubasta = 3 and Importe = 40000 and length(Clave) = 32"))
        Assert.Equal(File.ReadAllBytes(pdfs(0)), Sql("select Garantia from Ofertas"))
        Assert.Equal(File.ReadAllBytes(pdfs(1)), Sql("select Pago from Ofertas"))
        Assert.Equal(File.ReadAllBytes(pdfs(2)), Sql("select Declaracion from Ofertas"))
        ' P1 is type 2 and so is listed by its document, Dos is type 1 and so by name; exactly two
        ' rows, so the retry did not insert P1 twice.
        Assert.Equal("P1,Dos", Sql("select group_concat(case when CodTipo = '2' then Dni else Nombre end) from Licitadores where CodOferta = 1"))
        Dim fila As DataGridViewRow = frm.DtgOfertas.Rows(0)
        Assert.Equal(2, fila.Cells("clmLicitadores").Value)
        Assert.Equal(100D, fila.Cells("ClmPorcen").Value)
        Assert.Equal(CByte(1), fila.Cells("ClmpdfDeclaracion").Value)
    End Sub

    ''' <summary>Round and amount required; under the round's minimum or not a number refused, Salir still leaves; equal saved.</summary>
    <Fact>
    Public Sub ImporteSegunLaRonda()
        Dim frm As FrmOfertas = Principal()
        Dim sinRonda As Aviso = Nothing, sinImporte As Aviso = Nothing, grabada As Aviso = Nothing
        Dim errorBajo As String = Nothing, coma As String = Nothing
        NuevaOferta(frm, 101, Sub(o)
                                  ' An amount without a round, then round 2 without an amount:
                                  ' each is refused with an Es obligatorio box.
                                  o.TxtImporte.Text = "95000"
                                  sinRonda = Responder()
                                  o.BtnGrabar.PerformClick()
                                  o.CmbNumSubasta.SelectedItem = "2"
                                  o.TxtImporte.Text = ""
                                  sinImporte = Responder()
                                  o.BtnGrabar.PerformClick()
                                  ' 89999,99 is under round 2's minimum of 90.000,00 for property
                                  ' 101; this refusal is an error on the box, not a message, so no
                                  ' answer is queued.
                                  o.TxtImporte.Text = "89999,99"
                                  o.BtnGrabar.PerformClick()
                                  errorBajo = o.ErrorProvider1.GetError(o.TxtImporte)
                                  ' "5," with the 5 deleted, then the box is left.
                                  o.TxtImporte.Select()
                                  o.TxtImporte.Text = ","
                                  ' Focus moves to BtnGrabar, so the box is left before its colour
                                  ' is read.
                                  o.BtnGrabar.Select()
                                  coma = o.TxtImporte.BackColor.Name
                                  o.BtnSalir.PerformClick()
                              End Sub)
        ' The refused attempts stored nothing, and the main window is enabled again once the modal
        ' bid form has closed.
        Assert.Equal(0L, Sql("select count(*) from Ofertas"))
        Assert.True(frm.Enabled)
        NuevaOferta(frm, 101, Sub(o)
                                  o.CmbNumSubasta.SelectedItem = "2"
                                  ' Exactly the minimum, 90000, is accepted.
                                  o.TxtImporte.Text = "90000"
                                  grabada = Responder()
                                  o.BtnGrabar.PerformClick()
                                  o.BtnSalir.PerformClick()
                              End Sub)
        Assert.StartsWith("Es obligatorio", sinRonda.Texto)
        Assert.StartsWith("Es obligatorio", sinImporte.Texto)
        Assert.Equal("Importe inferior a 90.000,00", errorBajo)
        Assert.Equal("LightCoral", coma)
        Assert.Equal("Oferta grabada correctamente", grabada.Texto)
        Assert.Equal(1L, Sql("select count(*) from Ofertas where NumSubasta = 2 and Importe = 90000"))
    End Sub

    ''' <summary>The bidder's rules on FrmLicitador.</summary>
    <Fact>
    Public Sub ReglasDelLicitador()
        Dim frm As FrmOfertas = Principal()
        Dim r As New List(Of String), filas As Integer
        NuevaOferta(frm, 103, Sub(o)
                                  ' An empty name, 0 and 100,5 are refused with message boxes, and
                                  ' the bad NIF under type 1 by the error on TxtDni; the same
                                  ' number under type 2 is taken.
                                  r.Add(Licitador(o, "2", "P1", "", "50"))
                                  r.Add(Licitador(o, "2", "P1", "Uno", "0"))
                                  r.Add(Licitador(o, "2", "P1", "Uno", "100,5"))
                                  r.Add(Licitador(o, "1", "12345678A", "Uno", "100"))
                                  ' Salir came right after the refused NIF: the bid form is usable again.
                                  Assert.True(o.Enabled)
                                  r.Add(Licitador(o, "2", "12345678A", "Uno", "100"))
                                  filas = o.Tabla.Rows.Count
                                  o.BtnSalir.PerformClick()
                              End Sub)
        Assert.Equal({"Faltan datos", "Porcentaje erroneo", "Porcentaje erroneo", "NIF inválido", ""}, r)
        Assert.Equal(1, filas)
    End Sub

    ''' <summary>Edit mode loads the bid; bidders edited, deleted, added; a dropped PDF stored as NULL.</summary>
    <Fact>
    Public Sub EditarOfertaLaActualiza()
        Sembrar()
        Dim frm As FrmOfertas = Principal()
        Dim cargado As String = Nothing, tipoEditado As Object = Nothing
        ' Row 1 is the seeded bid on property 102, as cargado shows.
        EditarOferta(frm, 1, Sub(o)
                                 cargado = String.Join("|", o.TxtNumPropiedad.Text, String.Join(",", o.CmbNumSubasta.Items.Cast(Of String)), o.CmbNumSubasta.Text,
                                                       o.TxtImporte.Text, o.BtnPdfGaran.Enabled, o.BtnPdfPago.Enabled, o.BtnPdfDeclaracion.Enabled, o.DtgLicitadores.RowCount)
                                 o.DtgLicitadores.CurrentCell = o.DtgLicitadores.Rows(0).Cells("ClmDni")
                                 ' With tipo Nothing the type the window loaded is kept; it is
                                 ' recorded in tipoMostrado, and is 2, the seeded type of P1.
                                 Licitador(o, Nothing, "P1", "Uno bis", "60", editar:=True)
                                 tipoEditado = tipoMostrado
                                 o.DtgLicitadores.CurrentCell = o.DtgLicitadores.Rows(1).Cells("ClmDni")
                                 ' Yes confirms deleting the second bidder, Dos.
                                 Responder(DialogResult.Yes)
                                 o.TlbBorrar.PerformClick()
                                 ' P5 at 40 brings the total, with the edited 60, back to 100.
                                 Licitador(o, "2", "P5", "Cinco", "40")
                                 o.BtnBorrarpago.PerformClick()
                                 o.TxtImporte.Text = "45000"
                                 Responder()
                                 o.BtnGrabar.PerformClick()
                                 o.BtnSalir.PerformClick()
                             End Sub)
        ' Rounds 1 and 3 are offered with 3 selected, and the amount has two decimals; all three
        ' PDF buttons are enabled because all three PDFs are stored.
        Assert.Equal("102|1,3|3|41000,00|True|True|True|2", cargado)
        Assert.Equal("2", tipoEditado)
        Assert.Equal(2L, Sql("select count(*) from Ofertas"))
        Assert.Equal(1L, Sql("select count(*) from Ofertas where CodOferta = 1 and Importe = 45000 and Pago is null and Garantia is not null"))
        ' Bidder 1 keeps its number with the new name and 60, bidder 2 is gone, and P5 gets number
        ' 5 after the seeded 1 to 4; SQLite writes the real percentages as 60.0 and 40.0.
        Assert.Equal("1:Uno bis:60.0,5:Cinco:40.0", Sql("select group_concat(NumLicitador || ':' || Nombre || ':' || Porcentaje) from Licitadores where CodOferta = 1"))
        Assert.Equal(CByte(0), frm.DtgOfertas.Rows(1).Cells("ClmPdfPago").Value)
    End Sub

    ''' <summary>A bid is deleted only after the confirmation; Salir closes.</summary>
    <Fact>
    Public Sub BorrarOfertaTrasConfirmar()
        Sembrar()
        Dim frm As FrmOfertas = Principal()
        ' No leaves both bids; Yes then deletes the current row, bid 2 on property 101, which
        ' leaves bid 1 on 102.
        Dim pregunta As Aviso = Responder(DialogResult.No)
        frm.TlbBorrar.PerformClick()
        Assert.Equal("Borrar Oferta", pregunta.Titulo)
        Assert.Equal(2L, Sql("select count(*) from Ofertas"))
        Responder(DialogResult.Yes)
        frm.TlbBorrar.PerformClick()
        Assert.Equal("1", CStr(Sql("select group_concat(CodOferta) from Ofertas")))
        Assert.Equal(1, frm.DtgOfertas.RowCount)
        Assert.Equal(102, CInt(frm.DtgOfertas.Rows(0).Cells("ClmNumPropiedad").Value))
        frm.BtnSalir.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

    ''' <summary>A stored PDF is written to a new file in the temp folder; the grid's icon only where one is stored.</summary>
    <Fact>
    Public Sub PdfGuardadoSeEscribeParaVerlo()
        Sembrar()
        ' Bid 2 loses its pago PDF, so its row must not get the pago icon.
        Sql("update Ofertas set Pago = null where CodOferta = 2")
        ' Created here because GetFiles below throws if the folder is missing.
        Directory.CreateDirectory(Globales.g_strPathTemp)
        Dim frm As FrmOfertas = Principal()
        Dim pintadas As New List(Of String)
        ' Records each cell whose painting the program handled itself, as the row index plus the
        ' column name, e.g. 0ClmImgGarantia.
        AddHandler frm.DtgOfertas.CellPainting, Sub(s, e)
                                                     If e.Handled Then pintadas.Add(e.RowIndex & frm.DtgOfertas.Columns(e.ColumnIndex).Name)
                                                 End Sub
        ' Only the cells in view are painted: the wide text columns are hidden.
        For Each columna As String In {"ClmProvincia", "ClmMunicipio", "ClmTitulo"}
            frm.DtgOfertas.Columns(columna).Visible = False
        Next
        ' DrawToBitmap makes the grid paint at once, which raises CellPainting for the cells in
        ' view.
        frm.DtgOfertas.DrawToBitmap(New Bitmap(frm.DtgOfertas.Width, frm.DtgOfertas.Height), frm.DtgOfertas.ClientRectangle)
        Assert.Contains("0ClmImgGarantia", pintadas)
        Assert.Contains("1ClmImgPago", pintadas)
        Assert.DoesNotContain("0ClmImgPago", pintadas)

        ' The host's viewer can't be started here: the file is the project's part.
        Dim nuevo = Function(accion As Action)
                        ' The PDFs present before the action are listed, so Single afterwards
                        ' demands exactly one new file; Record.Exception swallows the failure to
                        ' start the viewer.
                        Dim antes As String() = Directory.GetFiles(Globales.g_strPathTemp, "*.pdf")
                        Record.Exception(accion)
                        Return File.ReadAllBytes(Directory.GetFiles(Globales.g_strPathTemp, "*.pdf").Except(antes).Single())
                    End Function
        frm.DtgOfertas.CurrentCell = frm.DtgOfertas.Rows(1).Cells("ClmNumPropiedad")
        Assert.Equal(D, nuevo(Sub() Disparar(frm.DtgOfertas, "OnCellContentClick", New DataGridViewCellEventArgs(frm.DtgOfertas.Columns("ClmImgDeclaracion").Index, 1))))
        Dim pago As Byte() = Nothing
        EditarOferta(frm, 1, Sub(o)
                                 ' BtnPdfPago on the bid form writes out the stored pago, P, in
                                 ' the same way.
                                 pago = nuevo(Sub() o.BtnPdfPago.PerformClick())
                                 o.BtnSalir.PerformClick()
                             End Sub)
        Assert.Equal(P, pago)
    End Sub

    ''' <summary>The representative's document is checked only for type 1.</summary>
    <Fact>
    Public Sub DniDelRepresentante()
        Dim frm As FrmOfertas = Principal()
        ' ValidateChildren runs the form's validation: under type 1, 12345678A is checked as a NIF
        ' and refused; under type 2 the same text passes and the error is cleared.
        frm.CmbTipo.SelectedValue = "1"
        frm.TxtDni.Text = "12345678A"
        Assert.False(frm.ValidateChildren())
        Assert.Equal("NIF inválido", frm.ErrorProvider1.GetError(frm.TxtDni))
        frm.CmbTipo.SelectedValue = "2"
        Assert.True(frm.ValidateChildren())
        Assert.Equal("", frm.ErrorProvider1.GetError(frm.TxtDni))
    End Sub
End Class
