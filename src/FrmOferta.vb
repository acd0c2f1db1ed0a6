' Edits one offer for a property and its list of bidders, and switches between creating and
' editing by whether BtnBuscar is visible. In edit mode, Load takes the offer code from the
' current row of FrmOfertas and fills the form from the offer joined with its anexo row. In create
' mode, Load opens FrmViviendas instead. Grabar inserts or updates the offer, captures the new
' code after an insert, and then calls GuardarLicitadores to write the pending bidder changes held
' in Tabla. Up to three PDF documents live in byte-array fields until they are saved. The file
' dialog replaces them, the Borrar buttons clear them, and each one opens through a temporary
' file.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Data.Sqlite
Public Class FrmOferta
    ''' <summary>
    ''' Key of the offer being edited. It is read from FrmOfertas on load in edit mode, set from
    ''' last_insert_rowid after an insert, and stays 0 for an offer not yet saved. It is the WHERE
    ''' key of the update, the filter in CargarLicitadores, and the codoferta given to new bidders
    ''' and to FrmLicitador.
    ''' </summary>
    Private p_lngCodOferta As Long
    ''' <summary>
    ''' Contents of the guarantee, payment and declaration PDFs. Nothing means no document, and
    ''' Grabar stores NULL for Nothing or for a zero-length array.
    ''' </summary>
    Private p_pdfGarantia, p_pdfPago, p_pdfDeclaracion As Byte()
    ''' <summary>
    ''' Bidders of this offer, bound to DtgLicitadores. It is Friend, so other forms in the project
    ''' can reach it. GuardarLicitadores turns its row states (Added, Modified, Deleted) into SQL,
    ''' and CargarLicitadores replaces it with a fresh copy.
    ''' </summary>
    Friend Tabla As DataTable
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub FrmOferta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = False
        Me.Dispose()
    End Sub

    Private Sub BtnBuscar_Click(sender As Object, e As EventArgs) Handles BtnBuscar.Click
        FrmViviendas.ShowDialog()
    End Sub

    Private Sub FrmOferta_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' A hidden BtnBuscar means an existing offer is being edited. The flag is also read by
            ' Grabar to pick insert or update.
            If Not BtnBuscar.Visible Then
                ' If FrmOfertas has no current row, this throws, and the Catch below shows the
                ' message, so bidders are not loaded either.
                p_lngCodOferta = CLng(FrmOfertas.DtgOfertas.CurrentRow.Cells("ClmCodOferta").Value)

                Using con As SqliteConnection = ClsOperBBDD.ObtenerConexion
                    ' The query reads both Garantia columns: anexo.Garantia is the guarantee
                    ' amount, and ofertas.Garantia is the PDF, aliased pdfgar so the two columns
                    ' do not clash in the reader.
                    Dim query As String = "select ofertas.CodOferta, ofertas.NumProp,anexo.Provincia,anexo.municipio,anexo.Titulo,anexo.Garantia,ofertas.NumSubasta,ofertas.Importe,ofertas.Garantia as pdfgar,ofertas.Pago AS pdfpago, ofertas.declaracion as pdfDeclaracion, anexo.subasta1, anexo.subasta2, anexo.subasta3, anexo.subasta4 from ofertas inner join anexo on ofertas.NumProp=anexo.NumProp where ofertas.CodOferta=@CodOferta"
                    Using comando As New SqliteCommand With {
                       .CommandType = CommandType.Text,
                       .CommandText = query,
                       .Connection = con
                    }
                        comando.Parameters.AddWithValue("CodOferta", p_lngCodOferta)
                        Using reader As SqliteDataReader = comando.ExecuteReader
                            ' If no offer matches the code, the fields stay as designed, but
                            ' CargarLicitadores still runs below.
                            If reader.HasRows Then
                                reader.Read()
                                TxtNumPropiedad.Text = reader("NumProp").ToString
                                TxtProvincia.Text = reader("Provincia").ToString
                                TxtMunicipio.Text = reader("municipio").ToString
                                TxtTitulo.Text = reader("Titulo").ToString
                                If Not IsDBNull(reader("Garantia")) Then
                                    ' N2 formats with the current culture and two decimals; for
                                    ' example, 1234.5 becomes "1.234,50" under a Spanish culture.
                                    ' TxtImporte_Validating later parses this text back with CDbl.
                                    TxtGarantia.Text = Convert.ToDecimal(reader("Garantia")).ToString("N2")
                                Else
                                    TxtGarantia.Text = ""
                                End If
                                If Not IsDBNull(reader("Subasta1")) Then
                                    TxtSubasta1.Text = Convert.ToDecimal(reader("Subasta1")).ToString("N2")
                                    ' A round number is added to the combo only when its auction
                                    ' price is not NULL, so the combo offers just the rounds that
                                    ' have a minimum price to check against.
                                    CmbNumSubasta.Items.Add("1")
                                Else
                                    TxtSubasta1.Text = ""
                                End If
                                If Not IsDBNull(reader("Subasta2")) Then
                                    TxtSubasta2.Text = Convert.ToDecimal(reader("Subasta2")).ToString("N2")
                                    CmbNumSubasta.Items.Add("2")
                                Else
                                    TxtSubasta2.Text = ""
                                End If
                                If Not IsDBNull(reader("Subasta3")) Then
                                    TxtSubasta3.Text = Convert.ToDecimal(reader("Subasta3")).ToString("N2")
                                    CmbNumSubasta.Items.Add("3")
                                Else
                                    TxtSubasta3.Text = ""
                                End If
                                If Not IsDBNull(reader("Subasta4")) Then
                                    TxtSubasta4.Text = Convert.ToDecimal(reader("Subasta4")).ToString("N2")
                                    CmbNumSubasta.Items.Add("4")
                                Else
                                    TxtSubasta4.Text = ""
                                End If
                                ' Shows the stored round number as text, after the items have been
                                ' built from the prices above.
                                CmbNumSubasta.Text = reader("NumSubasta").ToString
                                If Not IsDBNull(reader("Importe")) Then
                                    TxtImporte.Text = Convert.ToDecimal(reader("Importe")).ToString("N2")
                                Else
                                    TxtImporte.Text = ""
                                End If
                                ' Each view button is enabled only when its PDF column has data.
                                ' The byte arrays are copied only for those columns; the others
                                ' stay Nothing, so a later Grabar keeps them NULL.
                                BtnPdfGaran.Enabled = Not IsDBNull(reader("pdfgar"))
                                BtnPdfPago.Enabled = Not IsDBNull(reader("pdfpago"))
                                BtnPdfDeclaracion.Enabled = Not IsDBNull(reader("pdfDeclaracion"))
                                If BtnPdfGaran.Enabled Then
                                    p_pdfGarantia = CType(reader("pdfgar"), Byte())
                                End If
                                If BtnPdfPago.Enabled Then
                                    p_pdfPago = CType(reader("pdfpago"), Byte())
                                End If
                                If BtnPdfDeclaracion.Enabled Then
                                    p_pdfDeclaracion = CType(reader("pdfDeclaracion"), Byte())
                                End If
                            End If
                            reader.Close()
                        End Using
                    End Using
                    con.Close()
                End Using
            Else
                ' In create mode, the property search opens as soon as the form loads.
                BtnBuscar.PerformClick()
            End If
            ' Runs in both modes. For a new offer it queries CodOferta 0, which still gives Tabla
            ' the licitadores columns, because DataTable.Load takes the schema from the reader
            ' even when no rows come back.
            CargarLicitadores()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al cargar datos")
        End Try
    End Sub

    Private Sub BtnGrabar_Click(sender As Object, e As EventArgs) Handles BtnGrabar.Click
        Try
            ' The round and the amount are required before validation runs; the other fields may
            ' be empty and are then stored as NULL.
            If CmbNumSubasta.Text = "" OrElse TxtImporte.Text = "" Then
                MsgBox("Es obligatorio rellenar Nº de Subasta y el importe", MsgBoxStyle.Critical, "Faltan datos")
            ElseIf ValidateChildren() Then
                Dim query As String
                If BtnBuscar.Visible Then
                    ' Clave receives a fresh GUID in "N" format: 32 hex digits with no hyphens.
                    query = "insert into ofertas (Clave, NumProp, NumSubasta, Importe, Garantia, Pago, Declaracion) " &
                        "values (@Clave, @NumProp, @NumSubasta, @Importe, @Garantia, @Pago, @Declaracion)"
                Else
                    query = "update ofertas set numprop=@NumProp, Numsubasta=@NumSubasta, Importe=@Importe, " &
                        "Garantia=@Garantia, Pago=@Pago, Declaracion=@Declaracion " &
                        "where codoferta=@codoferta"
                End If
                Using con As SqliteConnection = ClsOperBBDD.ObtenerConexion
                    Using comando As New SqliteCommand With {
                    .CommandType = CommandType.Text,
                    .CommandText = query,
                    .Connection = con
                }
                        ' Both @Clave and @codoferta are bound whichever statement was chosen;
                        ' each statement uses only the names it contains.
                        comando.Parameters.AddWithValue("@Clave", Guid.NewGuid().ToString("N"))
                        ' Text boxes are bound as strings, and an empty box becomes NULL.
                        comando.Parameters.AddWithValue("@NumProp", If(TxtNumPropiedad.Text <> "", TxtNumPropiedad.Text, DBNull.Value))
                        comando.Parameters.AddWithValue("@NumSubasta", If(CmbNumSubasta.Text <> "", CmbNumSubasta.Text, DBNull.Value))
                        comando.Parameters.AddWithValue("@Importe", If(TxtImporte.Text <> "", TxtImporte.Text, DBNull.Value))
                        ' A document that was never loaded, was cleared, or has zero length is
                        ' written as NULL. A loaded one overwrites the stored blob on update.
                        comando.Parameters.AddWithValue("@Garantia", If(p_pdfGarantia IsNot Nothing AndAlso p_pdfGarantia.Length <> 0, p_pdfGarantia, DBNull.Value))
                        comando.Parameters.AddWithValue("@Pago", If(p_pdfPago IsNot Nothing AndAlso p_pdfPago.Length <> 0, p_pdfPago, DBNull.Value))
                        comando.Parameters.AddWithValue("@Declaracion", If(p_pdfDeclaracion IsNot Nothing AndAlso p_pdfDeclaracion.Length <> 0, p_pdfDeclaracion, DBNull.Value))
                        comando.Parameters.AddWithValue("@codoferta", p_lngCodOferta)
                        comando.ExecuteNonQuery()
                        ' The parameters are cleared so the same command can be reused.
                        ' last_insert_rowid is per connection, so it must run on this connection
                        ' right after the insert.
                        comando.Parameters.Clear()
                        If BtnBuscar.Visible Then
                            query = "SELECT last_insert_rowid()"
                            comando.CommandText = query
                            ' ExecuteScalar returns an Object, which is converted to Long for the
                            ' new offer's key.
                            p_lngCodOferta = comando.ExecuteScalar()
                            ' The row exists now, so the form switches to edit mode even if the
                            ' bidders fail to save. With BtnBuscar hidden, the next Grabar runs the
                            ' update for p_lngCodOferta instead of a new insert.
                            BtnBuscar.Visible = False
                        End If
                        ' Bidders are saved only after p_lngCodOferta holds the real key, because
                        ' GuardarLicitadores uses it as codoferta for new rows. On failure, that
                        ' method shows its own message and the success message is skipped.
                        If GuardarLicitadores() Then
                            CargarLicitadores()
                            MsgBox("Oferta grabada correctamente", MsgBoxStyle.Information, "Grabar Oferta")
                        End If
                    End Using
                    con.Close()
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al grabar")

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves three buttons. It picks the target field by the sender's Name, so these
    ''' strings must match the control names exactly.
    ''' </summary>
    Private Sub BtnExplorar(sender As Object, e As EventArgs) Handles BtnExplorargaran.Click, BtnExplorarpago.Click, BtnExplorarDeclaracion.Click
        ' Crear un objeto OpenFileDialog
        Using openFileDialog As New OpenFileDialog()
            ' Configurar las opciones del diálogo de archivo
            openFileDialog.Filter = "Ficheros *.pdf|*.pdf"
            ' FileName is preset so the name box shows this prompt text when the dialog opens.
            openFileDialog.FileName = "Selecciones un archivo PDF"

            ' Mostrar el diálogo de archivo y verificar si se seleccionó un archivo
            If openFileDialog.ShowDialog() = DialogResult.OK Then
                ' Only an OK result reaches this point; cancelling keeps the previous document.
                ' The file is read whole into memory and reaches the database only on the next
                ' Grabar.
                Select Case DirectCast(sender, Button).Name
                    Case "BtnExplorargaran"
                        p_pdfGarantia = File.ReadAllBytes(openFileDialog.FileName)
                        BtnPdfGaran.Enabled = True
                    Case "BtnExplorarpago"
                        p_pdfPago = File.ReadAllBytes(openFileDialog.FileName)
                        BtnPdfPago.Enabled = True
                    Case "BtnExplorarDeclaracion"
                        p_pdfDeclaracion = File.ReadAllBytes(openFileDialog.FileName)
                        BtnPdfDeclaracion.Enabled = True
                End Select

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Clearing the field makes the next Grabar store NULL for this document; the database is not
    ''' touched until then.
    ''' </summary>
    Private Sub BtnBorrarGaran_Click(sender As Object, e As EventArgs) Handles BtnBorrarGaran.Click
        BtnPdfGaran.Enabled = False
        p_pdfGarantia = Nothing
    End Sub

    Private Sub BtnBorrarpago_Click(sender As Object, e As EventArgs) Handles BtnBorrarpago.Click
        BtnPdfPago.Enabled = False
        p_pdfPago = Nothing
    End Sub

    Private Sub TxtImporte_Validating(sender As Object, e As CancelEventArgs) Handles TxtImporte.Validating
        ' The check runs only when a round is chosen and the amount parses as a number. A
        ' non-numeric amount passes here, and an empty one is caught by Grabar.
        If CmbNumSubasta.Text <> "" AndAlso IsNumeric(TxtImporte.Text) Then
            Select Case CmbNumSubasta.Text
                Case "1"
                    ' CDbl parses both texts with the current culture. For example, with round 2,
                    ' TxtSubasta2 "10.000,00" and an amount of 9500, 9500 < 10000, so the error is
                    ' set and Cancel keeps focus on the amount.
                    If CDbl(TxtImporte.Text) < CDbl(TxtSubasta1.Text) Then
                        ErrorProvider1.SetError(TxtImporte, "Importe inferior a " & TxtSubasta1.Text)
                        e.Cancel = True
                    Else
                        ' Clearing the error text removes the ErrorProvider icon once the amount
                        ' reaches the minimum.
                        ErrorProvider1.SetError(TxtImporte, "")
                    End If
                Case "2"
                    If CDbl(TxtImporte.Text) < CDbl(TxtSubasta2.Text) Then
                        ErrorProvider1.SetError(TxtImporte, "Importe inferior a " & TxtSubasta2.Text)
                        e.Cancel = True
                    Else
                        ErrorProvider1.SetError(TxtImporte, "")
                    End If
                Case "3"
                    If CDbl(TxtImporte.Text) < CDbl(TxtSubasta3.Text) Then
                        ErrorProvider1.SetError(TxtImporte, "Importe inferior a " & TxtSubasta3.Text)
                        e.Cancel = True
                    Else
                        ErrorProvider1.SetError(TxtImporte, "")
                    End If
                Case "4"
                    If CDbl(TxtImporte.Text) < CDbl(TxtSubasta4.Text) Then
                        ErrorProvider1.SetError(TxtImporte, "Importe inferior a " & TxtSubasta4.Text)
                        e.Cancel = True
                    Else
                        ErrorProvider1.SetError(TxtImporte, "")
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The PDF is written to g_strPathTemp under a random name, with GetRandomFileName's extension
    ''' replaced by .pdf. UseShellExecute then lets the shell open it in the default PDF viewer.
    ''' </summary>
    Private Sub BtnPdfGaran_Click(sender As Object, e As EventArgs) Handles BtnPdfGaran.Click
        If p_pdfGarantia IsNot Nothing Then
            ' Crear una ruta
            Dim fileName As String = Path.Combine(g_strPathTemp, Path.GetFileNameWithoutExtension(Path.GetRandomFileName()) & ".pdf")

            ' Escribir los bytes en un archivo PDF
            File.WriteAllBytes(fileName, p_pdfGarantia)

            ' Abrir el archivo PDF con la aplicación predeterminada
            Process.Start(New ProcessStartInfo(fileName) With {.UseShellExecute = True})
        Else
            MessageBox.Show("No se encontró el archivo PDF.")
        End If
    End Sub

    ''' <summary>
    ''' Same steps as BtnPdfGaran_Click, for the payment document.
    ''' </summary>
    Private Sub BtnPdfPago_Click(sender As Object, e As EventArgs) Handles BtnPdfPago.Click
        If p_pdfPago IsNot Nothing Then
            ' Crear una ruta
            Dim fileName As String = Path.Combine(g_strPathTemp, Path.GetFileNameWithoutExtension(Path.GetRandomFileName()) & ".pdf")

            ' Escribir los bytes en un archivo PDF
            File.WriteAllBytes(fileName, p_pdfPago)

            ' Abrir el archivo PDF con la aplicación predeterminada
            Process.Start(New ProcessStartInfo(fileName) With {.UseShellExecute = True})
        Else
            MessageBox.Show("No se encontró el archivo PDF.")
        End If
    End Sub

    Private Sub TlbNuevo_Click(sender As Object, e As EventArgs) Handles TlbNuevo.Click
        ' The document-type list is loaded into FrmLicitador before it opens, and it receives the
        ' offer code. For an offer not yet saved, that code is still 0.
        CargarCombo()
        FrmLicitador.p_lngCodOferta = p_lngCodOferta
        FrmLicitador.ShowDialog()
        ' After the modal dialog closes, Borrar and Editar are enabled only while the grid has
        ' rows.
        TlbBorrar.Enabled = DtgLicitadores.RowCount > 0
        TlbEditar.Enabled = DtgLicitadores.RowCount > 0
    End Sub

    Private Sub TlbBorrar_Click(sender As Object, e As EventArgs) Handles TlbBorrar.Click
        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        If DtgLicitadores.RowCount > 0 AndAlso MsgBox("¿Esta seguro de borra este licitador?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, "Borrar licitador") = MsgBoxResult.Yes Then
            ' Deleting the bound DataRow: an unsaved new row simply disappears; a loaded row is only
            ' marked Deleted. The database row is removed only when GuardarLicitadores runs on Grabar.
            DirectCast(DtgLicitadores.CurrentRow.DataBoundItem, DataRowView).Delete()
            ' The grid shows only non-deleted rows, so the count drops after Delete and the
            ' buttons follow.
            TlbBorrar.Enabled = DtgLicitadores.RowCount > 0
            TlbEditar.Enabled = DtgLicitadores.RowCount > 0
        End If
    End Sub

    Private Sub TlbEditar_Click(sender As Object, e As EventArgs) Handles TlbEditar.Click
        CargarCombo()
        ' NumLicitador identifies the row being edited. The current cell values are copied into
        ' FrmLicitador's controls before it opens.
        FrmLicitador.p_lngNumLicitador = CLng(DtgLicitadores.CurrentRow.Cells("ClmNumLicitador").Value)
        FrmLicitador.p_lngCodOferta = p_lngCodOferta
        ' CargarCombo ran first so the type list exists before SelectedValue is set. Concatenating
        ' with "" turns a DBNull cell into an empty string.
        FrmLicitador.CmbTipo.SelectedValue = DtgLicitadores.CurrentRow.Cells("ClmCodTipo").Value & ""
        FrmLicitador.TxtDni.Text = DtgLicitadores.CurrentRow.Cells("ClmDni").Value.ToString
        FrmLicitador.TxtNombre.Text = DtgLicitadores.CurrentRow.Cells("ClmNombre").Value.ToString
        FrmLicitador.TxtPorcentaje.Text = DtgLicitadores.CurrentRow.Cells("ClmPorcentaje").Value.ToString
        FrmLicitador.ShowDialog()
        TlbBorrar.Enabled = DtgLicitadores.RowCount > 0
        TlbEditar.Enabled = DtgLicitadores.RowCount > 0
    End Sub

    ''' <summary>
    ''' Reloads the whole document-type table on every call and binds it to FrmLicitador's combo,
    ''' showing Tipo and using CodTipo as the value.
    ''' </summary>
    Private Sub CargarCombo()
        Using con As SqliteConnection = ClsOperBBDD.ObtenerConexion
            Dim query As String = "SELECT * FROM TTipoDocumento"
            Using comando As New SqliteCommand With {
               .CommandType = CommandType.Text,
               .CommandText = query,
               .Connection = con
            }
                ' This local Tabla hides the form's Tabla field, so the bidder table is not
                ' affected.
                Dim Tabla As New DataTable
                Using reader As SqliteDataReader = comando.ExecuteReader()
                    Tabla.Load(reader)
                End Using
                FrmLicitador.CmbTipo.DataSource = Tabla
                FrmLicitador.CmbTipo.DisplayMember = "Tipo"
                FrmLicitador.CmbTipo.ValueMember = "CodTipo"
            End Using
            con.Close()
        End Using
    End Sub

    Private Sub DtgLicitadores_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DtgLicitadores.CellDoubleClick
        ' A negative RowIndex is a header click, which is ignored. A double-click on a data row
        ' acts like the Editar button.
        If e.RowIndex >= 0 AndAlso DtgLicitadores.Rows.Count <> 0 Then
            TlbEditar.PerformClick()
        End If
    End Sub
    Private Sub CargarLicitadores()
        ' A new table replaces the old one, discarding any unsaved bidder edits and leaving every
        ' row Unchanged.
        Tabla = New DataTable
        Using con As SqliteConnection = ClsOperBBDD.ObtenerConexion
            Dim query As String = "select * from licitadores where CodOferta=@CodOferta"
            Using comando As New SqliteCommand With {
               .CommandType = CommandType.Text,
               .CommandText = query,
               .Connection = con
            }
                comando.Parameters.AddWithValue("@CodOferta", p_lngCodOferta)
                Using reader As SqliteDataReader = comando.ExecuteReader()
                    Tabla.Load(reader)
                End Using
            End Using
            con.Close()
        End Using
        ' Set before DataSource so the grid keeps only its designed columns, which are bound by
        ' DataPropertyName, instead of adding one per table column.
        DtgLicitadores.AutoGenerateColumns = False
        DtgLicitadores.DataSource = Tabla
    End Sub

    Private Function GuardarLicitadores() As Boolean
        Try
            ' GetChanges returns Nothing when no row is in that state, which is why each block
            ' below checks for Nothing.
            Dim created As DataTable = Tabla.GetChanges(DataRowState.Added)
            Dim modify As DataTable = Tabla.GetChanges(DataRowState.Modified)
            Dim deleted As DataTable = Tabla.GetChanges(DataRowState.Deleted)

            Using con As SqliteConnection = ClsOperBBDD.ObtenerConexion()
                ' The connection is opened here because the transaction needs it open.
                con.Open()
                ' One transaction: a failed statement leaves none of the others written (closing the
                ' connection rolls it back), so the next Grabar writes each change once.
                Dim Transaccion As SqliteTransaction = con.BeginTransaction()

                ' Borrar las filas eliminadas
                If deleted IsNot Nothing Then
                    For Each row As DataRow In deleted.Rows
                        Using cmd As New SqliteCommand("DELETE FROM Licitadores
                                WHERE NumLicitador = @NumLicitador", con, Transaccion)
                            ' A deleted row's current values cannot be read, so the key comes from
                            ' the Original version.
                            cmd.Parameters.AddWithValue("@NumLicitador", row("NumLicitador", DataRowVersion.Original))
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                End If

                ' Actualizar las filas modificadas
                If modify IsNot Nothing Then
                    For Each row As DataRow In modify.Rows
                        Using cmd As New SqliteCommand("
                    UPDATE Licitadores
                    SET codtipo=@codtipo, dni = @dni, nombre = @nombre, porcentaje=@porcentaje
                    WHERE NumLicitador = @NumLicitador", con, Transaccion)
                            ' Modified rows send their current values and are matched by
                            ' NumLicitador, which is not changed here.
                            cmd.Parameters.AddWithValue("@codtipo", row("codtipo"))
                            cmd.Parameters.AddWithValue("@dni", row("dni"))
                            cmd.Parameters.AddWithValue("@nombre", row("nombre"))
                            cmd.Parameters.AddWithValue("@porcentaje", row("porcentaje"))
                            cmd.Parameters.AddWithValue("@NumLicitador", row("NumLicitador"))
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                End If

                ' Insertar las nuevas filas
                If created IsNot Nothing Then
                    For Each row As DataRow In created.Rows
                        Using cmd As New SqliteCommand("INSERT INTO Licitadores (codoferta, codtipo, dni, nombre, porcentaje)
                            VALUES (@codoferta, @codtipo, @dni, @nombre, @porcentaje)", con, Transaccion)
                            ' New bidders take p_lngCodOferta rather than any CodOferta value in
                            ' the row, so they attach to the offer just inserted or edited.
                            ' NumLicitador is left to the database.
                            cmd.Parameters.AddWithValue("@codoferta", p_lngCodOferta)
                            cmd.Parameters.AddWithValue("@codtipo", row("codtipo"))
                            cmd.Parameters.AddWithValue("@dni", row("dni"))
                            cmd.Parameters.AddWithValue("@nombre", row("nombre"))
                            cmd.Parameters.AddWithValue("@porcentaje", row("porcentaje"))
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                End If
                ' After the commit, AcceptChanges on the next line marks all rows Unchanged and
                ' drops deleted rows, so the same changes are not written twice. Grabar then
                ' reloads Tabla anyway to get the keys the database assigned.
                Transaccion.Commit()

            End Using

            ' Aceptar cambios en la tabla
            Tabla.AcceptChanges()
            Return True

        Catch ex As Exception
            ' Tabla keeps its pending row states, so the next Grabar sends the same changes again.
            MsgBox("Error al grabar licitadores.", MsgBoxStyle.Critical, "Grabar licitadores")
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Like the other Borrar buttons, this clears only the in-memory copy; NULL is stored on the
    ''' next Grabar.
    ''' </summary>
    Private Sub BtnBorrarDeclaracion_Click(sender As Object, e As EventArgs) Handles BtnBorrarDeclaracion.Click
        BtnPdfDeclaracion.Enabled = False
        p_pdfDeclaracion = Nothing
    End Sub

    ''' <summary>
    ''' Same steps as BtnPdfGaran_Click, for the declaration document.
    ''' </summary>
    Private Sub BtnPdfDeclaracion_Click(sender As Object, e As EventArgs) Handles BtnPdfDeclaracion.Click
        If p_pdfDeclaracion IsNot Nothing Then
            ' Crear una ruta
            Dim fileName As String = Path.Combine(g_strPathTemp, Path.GetFileNameWithoutExtension(Path.GetRandomFileName()) & ".pdf")

            ' Escribir los bytes en un archivo PDF
            File.WriteAllBytes(fileName, p_pdfDeclaracion)

            ' Abrir el archivo PDF con la aplicación predeterminada
            Process.Start(New ProcessStartInfo(fileName) With {.UseShellExecute = True})
        Else
            MessageBox.Show("No se encontró el archivo PDF.")
        End If
    End Sub
End Class
