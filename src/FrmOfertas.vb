' Lists the stored offers from a local SQLite database and turns them into encrypted submission
' files. On load it fills the document-type combo, the auction label and the saved applicant, then
' binds a grid of offers; each of the three PDF attachments appears in the grid only as a 1/0
' flag, and the PDF bytes are fetched when an icon cell is clicked. Creating and editing go
' through the FrmOferta dialog, and the grid is reloaded afterwards. The encrypt button validates
' the applicant and every grid row and saves the applicant. For each offer it then writes two XML
' files (F1 with the guarantee and PDFs, F2 with the amount), zips and PGP-encrypts each, and
' wraps the armored text in a final .cif XML in a per-offer destination folder.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Microsoft.Data.Sqlite
Imports Org.BouncyCastle.Bcpg
Imports Org.BouncyCastle.Bcpg.OpenPgp


''' <summary>
''' Declares no fields here; all working state lives in the controls (LblSubasta, CmbTipo, TxtDni,
''' TxtNombre, DtgOfertas) and in the database, so each method opens its own connection through
''' ClsOperBBDD.ObtenerConexion and reads the controls directly.
''' </summary>
Public Class FrmOfertas
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        ' <summary>
        ' Boton salir del formulario
        ' </summary>
        Close()
    End Sub
    Private Sub FrmOfertas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' <summary>
        ' Si se cierra el formulario se libera el recurso de memoria
        ' </summary>
        Dispose()
    End Sub
    ''' <summary>
    ''' ShowDialog blocks until FrmOferta closes, so the reload that follows picks up whatever that
    ''' dialog saved.
    ''' </summary>
    Private Sub TlbNuevo_Click(sender As Object, e As EventArgs) Handles TlbNuevo.Click
        ' <summary>
        ' Boton Altaa de la oferta 
        ' </summary>
        FrmOferta.ShowDialog()
        CargarOfertas()
    End Sub
    Private Sub FrmOfertas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' <summary>
        ' Evento que se dispara al cargar el formulario donde se accede a la base de datos 
        ' para traer los datos de representante/solicitante y de la subdasta y cargamos el datagrid
        ' con las ofertas que previamente se hayan grabado
        ' </summary>
        CargarCombo()
        CargaDatos()
        CargarOfertas()
    End Sub
    Private Sub CargaDatos()
        ' <summary>
        ' Funcion que trae de la base de datos tanto los datos del representante/solicitante
        ' como la descripcion de la subasta
        ' </summary>
        Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
            ' Every row of Subasta is read but only the last one stays, since each pass overwrites
            ' LblSubasta; an empty table leaves the label unchanged.
            Dim SQL As String = "select * from Subasta"
            Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text, .CommandText = SQL, .Connection = Conexion}
                Using dr1 As SqliteDataReader = Comm.ExecuteReader()
                    While dr1.Read
                        LblSubasta.Text = dr1("Subasta").ToString
                    End While
                    dr1.Close()
                End Using
                ' AltaRepresentante keeps representante at a single row, so this loop normally
                ' runs once; assigning SelectedValue picks the CmbTipo item whose CodTipo matches
                ' the stored code.
                SQL = "select * from representante"
                Comm.CommandText = SQL
                Using dr2 As SqliteDataReader = Comm.ExecuteReader()
                    While dr2.Read
                        CmbTipo.SelectedValue = dr2("Codtipo").ToString
                        TxtDni.Text = dr2("Dni").ToString
                        TxtNombre.Text = dr2("Nombre").ToString
                    End While
                    dr2.Close()
                End Using
            End Using
            Conexion.Close()
        End Using
    End Sub
    Private Sub CargarOfertas()
        ' <summary>
        ' Funcion que pasa los datos a un datatable para volcarlos al datagrid de las ofertas
        ' </summary>
        Using Tabla As New DataTable
            Tabla.Columns.Add("CodOferta", GetType(System.Int32))
            Tabla.Columns.Add("Dni", GetType(System.String))
            Tabla.Columns.Add("NumProp", GetType(System.Int32))
            Tabla.Columns.Add("Provincia", GetType(System.String))
            Tabla.Columns.Add("Municipio", GetType(System.String))
            Tabla.Columns.Add("Titulo", GetType(System.String))
            Tabla.Columns.Add("Garantia", GetType(System.Decimal))
            Tabla.Columns.Add("NumSubasta", GetType(System.Int32))
            Tabla.Columns.Add("Importe", GetType(System.Decimal))
            Tabla.Columns.Add("Licitadores", GetType(System.Int32))
            Tabla.Columns.Add("Porcen", GetType(System.Decimal))
            ' These three columns hold only the 1 or 0 produced by the CASE expressions, so the
            ' grid never carries the document bytes; DtgOfertas_CellContentClick reads them from
            ' the database on demand.
            Tabla.Columns.Add("pdfgar", GetType(System.Byte))
            Tabla.Columns.Add("pdfpago", GetType(System.Byte))
            Tabla.Columns.Add("pdfDeclaracion", GetType(System.Byte))
            Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
                ' The inner join with anexo drops offers whose NumProp has no anexo row, so such
                ' offers appear neither in the grid nor in the Comprobarlicipdf check. The left
                ' join with the grouped licitadores subquery plus ifnull gives 0 bidders and 0
                ' percent to offers with none; two licitadores at 60 and 40 yield Licitadores 2
                ' and Porcen 100.
                Dim SQL As String = "select ofertas.CodOferta, ofertas.NumProp,anexo.Provincia,anexo.municipio,anexo.Titulo," + _
                    "anexo.Garantia,ofertas.NumSubasta,ifnull(lici.Licitadores,0) Licitadores,ifnull(Lici.porcen,0) porcen,ofertas.Importe,CASE WHEN ofertas.Garantia IS NOT NULL THEN 1 ELSE 0 END AS pdfgar,CASE WHEN ofertas.Pago IS NOT NULL THEN 1 ELSE 0 END AS pdfpago,CASE WHEN ofertas.Declaracion IS NOT NULL THEN 1 ELSE 0 END AS pdfDeclaracion" + _
                    " from ofertas inner join anexo on ofertas.NumProp=anexo.NumProp" + _
                    " left join (select codoferta, count(*) Licitadores,sum(porcentaje) Porcen from licitadores group by codoferta) lici on ofertas.codoferta=lici.codoferta" + _
                    " order by  ofertas.NumProp"
                Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text, .CommandText = SQL, .Connection = Conexion}
                    Using dr1 As SqliteDataReader = Comm.ExecuteReader()
                        While dr1.Read
                            Dim registro As DataRow = Tabla.NewRow
                            registro("CodOferta") = dr1("CodOferta")
                            registro("NumProp") = dr1("NumProp").ToString
                            registro("Provincia") = dr1("Provincia").ToString
                            registro("Municipio") = dr1("Municipio").ToString
                            registro("Titulo") = dr1("Titulo").ToString
                            Dim miDec As Decimal = 0
                            ' Amounts are parsed with Spanish number formatting, where the comma
                            ' is the decimal separator and the period groups thousands, so the
                            ' text "1.234,56" becomes 1234.56.
                            Dim cultura As New Globalization.CultureInfo("es-ES")
                            ' TryParse sets miDec to 0 whenever the text cannot be parsed, so
                            ' reusing the variable for Importe never carries the guarantee over. A
                            ' NULL Garantia becomes an empty string and therefore 0.
                            Decimal.TryParse(dr1("Garantia").ToString, System.Globalization.NumberStyles.Any, cultura, miDec)
                            registro("Garantia") = miDec
                            registro("NumSubasta") = Convert.ToInt32(dr1("NumSubasta"))
                            Decimal.TryParse(dr1("Importe").ToString, System.Globalization.NumberStyles.Any, cultura, miDec)
                            registro("Importe") = miDec
                            registro("Licitadores") = dr1("Licitadores")
                            registro("Porcen") = dr1("Porcen")
                            registro("pdfgar") = Convert.ToByte(dr1("pdfgar"))
                            registro("pdfpago") = Convert.ToByte(dr1("pdfpago"))
                            registro("pdfDeclaracion") = Convert.ToByte(dr1("pdfdeclaracion"))
                            Tabla.Rows.Add(registro)
                        End While
                        dr1.Close()
                    End Using
                End Using
                Conexion.Close()
            End Using
            ' With AutoGenerateColumns off, only the grid columns defined on the form are shown,
            ' each bound to one of the table columns above. Edit and delete are enabled only when
            ' at least one offer is listed.
            DtgOfertas.AutoGenerateColumns = False
            DtgOfertas.DataSource = Tabla
            TlbBorrar.Enabled = DtgOfertas.RowCount > 0
            TlbEditar.Enabled = DtgOfertas.RowCount > 0
        End Using
    End Sub
    Private Sub TlbEditar_Click(sender As Object, e As EventArgs) Handles TlbEditar.Click
        ' <summary>
        ' Boton que permite cargar la oferta en modo edicion.
        ' </summary>
        FrmOferta.BtnBuscar.Visible = False
        FrmOferta.ShowDialog()
        CargarOfertas()
    End Sub
    Private Sub TlbBorrar_Click(sender As Object, e As EventArgs) Handles TlbBorrar.Click
        ' <summary>
        ' Boton que permite borrar una oferta con su documentación.
        ' </summary>
        If DtgOfertas.RowCount > 0 AndAlso MsgBox("¿Esta seguro de borra esta oferta?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Borrar Oferta") = MsgBoxResult.Yes Then
            Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
                Dim SQL As String = "delete from ofertas where CodOferta=@CodOferta"
                Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text, .CommandText = SQL, .Connection = Conexion}
                    ' The code comes from the current row's ClmCodOferta cell, i.e. the
                    ' highlighted offer.
                    Comm.Parameters.AddWithValue("@CodOferta", DtgOfertas.CurrentRow.Cells("ClmCodOferta").Value)
                    Comm.ExecuteNonQuery()
                    ' The bound DataRowView is deleted only after the database delete succeeds, so
                    ' the grid drops the row without re-running CargarOfertas. If ExecuteNonQuery
                    ' throws, this line is never reached and the grid keeps the row.
                    DirectCast(DtgOfertas.CurrentRow.DataBoundItem, DataRowView).Delete()
                End Using
                Conexion.Close()
            End Using
        End If
    End Sub
    Private Sub DtgOfertas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DtgOfertas.CellContentClick
        ' <summary>
        ' Esta funcion permite leer de la base de datos los archivos pdf y pasarlos a un archivo
        ' para poder visualizarlos.
        ' </summary>
        If e.RowIndex < 0 Then Exit Sub
        If DtgOfertas.Columns(e.ColumnIndex).Name = "ClmImgGarantia" Then
            If Convert.ToInt32(DtgOfertas.Rows(e.RowIndex).Cells("ClmPdfGarantia").Value) = 1 Then
                Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
                    Dim SQL As String = "select Garantia from ofertas where CodOferta=@CodOferta"
                    Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text, .CommandText = SQL, .Connection = Conexion}
                        Comm.Parameters.AddWithValue("CodOferta", DtgOfertas.CurrentRow.Cells("ClmCodOferta").Value)
                        ' ExecuteScalar returns the first column of the first row; Nothing means
                        ' no offer matched the code, which is reported instead of opening a file.
                        Dim pdfBytes As Byte() = CType(Comm.ExecuteScalar, Byte())
                        If pdfBytes Is Nothing Then
                            MessageBox.Show("No se encontró el archivo PDF.")
                        Else
                            ' Crear un archivo temporal
                            Dim tempFilePath As String = Path.Combine(Globales.g_strPathTemp, Path.GetFileNameWithoutExtension(Path.GetRandomFileName) & ".pdf")
                            File.WriteAllBytes(tempFilePath, pdfBytes)
                            ' Abrir el archivo PDF con el visor predeterminado
                            Process.Start(New ProcessStartInfo(tempFilePath) With {.UseShellExecute = True})
                        End If
                    End Using
                    Conexion.Close()
                End Using
            End If
        End If
        ' Same flow as the guarantee block, but for ClmImgPago and the pago column.
        If DtgOfertas.Columns(e.ColumnIndex).Name = "ClmImgPago" Then
            If Convert.ToInt32(DtgOfertas.Rows(e.RowIndex).Cells("ClmPdfPago").Value) = 1 Then
                Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
                    Dim SQL As String = "select pago from ofertas where CodOferta=@CodOferta"
                    Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text, .CommandText = SQL, .Connection = Conexion}
                        Comm.Parameters.AddWithValue("CodOferta", DtgOfertas.CurrentRow.Cells("ClmCodOferta").Value)
                        Dim pdfBytes As Byte() = CType(Comm.ExecuteScalar, Byte())
                        If pdfBytes Is Nothing Then
                            MessageBox.Show("No se encontró el archivo PDF.")
                        Else
                            ' Crear un archivo temporal
                            Dim tempFilePath As String = Path.Combine(Globales.g_strPathTemp, Path.GetFileNameWithoutExtension(Path.GetRandomFileName) & ".pdf")
                            File.WriteAllBytes(tempFilePath, pdfBytes)
                            ' Abrir el archivo PDF con el visor predeterminado
                            Process.Start(New ProcessStartInfo(tempFilePath) With {.UseShellExecute = True})
                        End If
                    End Using
                    Conexion.Close()
                End Using
            End If
        End If
        ' Same flow again, for ClmImgDeclaracion and the declaracion column.
        If DtgOfertas.Columns(e.ColumnIndex).Name = "ClmImgDeclaracion" Then
            If Convert.ToInt32(DtgOfertas.Rows(e.RowIndex).Cells("ClmPdfDeclaracion").Value) = 1 Then
                Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
                    Dim SQL As String = "select declaracion from ofertas where CodOferta=@CodOferta"
                    Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text, .CommandText = SQL, .Connection = Conexion}
                        Comm.Parameters.AddWithValue("CodOferta", DtgOfertas.CurrentRow.Cells("ClmCodOferta").Value)
                        Dim pdfBytes As Byte() = CType(Comm.ExecuteScalar, Byte())
                        If pdfBytes Is Nothing Then
                            MessageBox.Show("No se encontró el archivo PDF.")
                        Else
                            ' Crear un archivo temporal
                            Dim tempFilePath As String = Path.Combine(Globales.g_strPathTemp, Path.GetFileNameWithoutExtension(Path.GetRandomFileName) & ".pdf")
                            File.WriteAllBytes(tempFilePath, pdfBytes)
                            ' Abrir el archivo PDF con el visor predeterminado
                            Process.Start(New ProcessStartInfo(tempFilePath) With {.UseShellExecute = True})
                        End If
                    End Using
                    Conexion.Close()
                End Using
            End If
        End If
    End Sub
    Private Sub DtgOfertas_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DtgOfertas.CellPainting
        '<summary>
        ' Pinta el icono especifico en las columnas de Garantia,pago,declaracion jurada siempre y cuando
        ' tenga un archivo adjunto
        ' </summary>

        ' Pintar el contenido de la celda para la columna de imagen si lee de la base de datos 
        ' que existe el archivo pdf almacenado
        If DtgOfertas.Columns(e.ColumnIndex).Name = "ClmImgGarantia" AndAlso e.RowIndex >= 0 Then
            ' Only rows whose flag is 1 get the icon through Pintar. Other cells fall through to
            ' the grid's normal painting, and header cells are excluded by the RowIndex test
            ' before any flag is read.
            If Convert.ToInt32(DtgOfertas.Rows(e.RowIndex).Cells("ClmPdfGarantia").Value) = 1 Then
                Pintar(e)
            End If
        End If
        If DtgOfertas.Columns(e.ColumnIndex).Name = "ClmImgPago" AndAlso e.RowIndex >= 0 Then
            If Convert.ToInt32(DtgOfertas.Rows(e.RowIndex).Cells("ClmPdfPago").Value) = 1 Then
                Pintar(e)
            End If
        End If
        If DtgOfertas.Columns(e.ColumnIndex).Name = "ClmImgDeclaracion" AndAlso e.RowIndex >= 0 Then
            If Convert.ToInt32(DtgOfertas.Rows(e.RowIndex).Cells("ClmpdfDeclaracion").Value) = 1 Then
                Pintar(e)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Paints the whole cell normally first (background, borders, selection) and then draws the PDF
    ''' icon on top. The icon is scaled to leave a 2-pixel margin on each side, keeps its aspect
    ''' ratio and is centred in the cell.
    ''' </summary>
    Private Sub Pintar(paramE As DataGridViewCellPaintingEventArgs)
        '<summary>
        ' Calcular tamaño de la imagen manteniendo la proporcion 
        ' </summary>

        ' Pintar el contenido de la celda para la columna de imagen
        paramE.Paint(paramE.CellBounds, DataGridViewPaintParts.All)
        Dim imagen As Image = My.Resources.Iconopdf ' Cargar imagen desde el recurso 
        Dim maxWidth As Integer = paramE.CellBounds.Width - 4
        Dim maxHeight As Integer = paramE.CellBounds.Height - 4

        ' Calcular el tamaño de la imagen manteniendo la proporcion 
        Dim scale As Single = Math.Min(maxWidth / imagen.Width, maxHeight / imagen.Height)
        ' Example: a 40x24 cell and a 32x32 icon give maxWidth 36 and maxHeight 20. The scale is
        ' Min(1.125, 0.625) = 0.625, so the icon is drawn at 20x20, at x = Left + (40 - 20) \ 2 =
        ' Left + 10 and y = Top + (24 - 20) \ 2 = Top + 2.
        Dim width As Integer = CInt(imagen.Width * scale)
        Dim height As Integer = CInt(imagen.Height * scale)
        Dim x As Integer = paramE.CellBounds.Left + (paramE.CellBounds.Width - width) \ 2
        Dim y As Integer = paramE.CellBounds.Top + (paramE.CellBounds.Height - height) \ 2

        ' Dibujar la imagen
        paramE.Graphics.DrawImage(imagen, New Rectangle(x, y, width, height))
        ' Each read of the resource makes a new bitmap, so this one is released here.
        imagen.Dispose()
        ' Handled stops the grid from running its own painting afterwards, which would otherwise
        ' cover the icon.
        paramE.Handled = True
    End Sub
    ''' <summary>
    ''' Runs the whole export. It checks the applicant fields, runs Comprobarlicipdf over the grid,
    ''' and saves the applicant before asking for a destination, so cancelling the folder dialog
    ''' still leaves the applicant stored. It then loads all licitadores into memory once, walks
    ''' every offer joined with anexo, writes that offer's files and hands them to ComprimiryCifrar,
    ''' and finally opens the destination in Explorer.
    ''' </summary>
    Private Sub BtnCifrar_Click(sender As Object, e As EventArgs) Handles BtnCifrar.Click
        ' <summary>
        ' Boton  cifrar todas las ofertas despues de validar que tienen los datos necesarios
        ' </summary>

        ' Validar que el solicitante tenga todos los datos
        If CmbTipo.Text = "" OrElse TxtDni.Text = "" OrElse TxtNombre.Text = "" Then
            MsgBox("Es obligatorio rellenar Tipo de documento, Nº documento y nombre del solicitante/representante.", MsgBoxStyle.Critical, "Faltan datos")
            Exit Sub
        End If
        'Comprobar que TODAS las ofertas tienen licitadores, el 100% y los documentos

        If Not Comprobarlicipdf() Then
            MsgBox("No se puede crear el fichero porque hay ofertas que no tienen licitadores, no suma lor porcentajes 100 o faltan documentos.", MsgBoxStyle.Information, "Ofertas incompletas")
            Exit Sub
        End If
        Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
            ' Grabar solicitante o representante
            Dim respuesta As String = AltaRepresentante(Conexion)
            ' AltaRepresentante returns an empty string on success and the exception message
            ' otherwise; on failure the export stops before any file is written.
            If respuesta <> "" Then
                MsgBox(respuesta, MsgBoxStyle.Critical, "Error grabar")
                Exit Sub
            End If
            ' antes de realizar nada pedir la ruta donde dejar los ficheros
            Dim folderDialog As New FolderBrowserDialog With {.Description = "Selecciona la carpeta de destino", .ShowNewFolderButton = True}
            ' Everything below runs only if a folder was chosen; the wait cursor is restored after
            ' the offer loop ends.
            If folderDialog.ShowDialog() = DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                ' Cargo los licitadores de cada oferta en un datatables y recorro con el select la subtabla de licitadores 
                ' filtrando por codigo de oferta 
                Using Tabla As New DataTable
                    ' CodOferta is typed as String so the Select filters further down can compare
                    ' it with a quoted value. This table is filled once and reused for every offer
                    ' instead of querying licitadores per offer.
                    Tabla.Columns.Add("CodOferta", GetType(System.String))
                    Tabla.Columns.Add("CodTipo", GetType(System.Int32))
                    Tabla.Columns.Add("Dni", GetType(System.String))
                    Tabla.Columns.Add("Nombre", GetType(System.String))
                    Tabla.Columns.Add("Porcentaje", GetType(System.Decimal))
                    Dim SQL As String = "select * from licitadores"
                    Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text, .CommandText = SQL, .Connection = Conexion}
                        Using dr1 As SqliteDataReader = Comm.ExecuteReader()
                            While dr1.Read
                                Dim registro As DataRow = Tabla.NewRow
                                registro("CodOferta") = dr1("CodOferta")
                                registro("CodTipo") = dr1("CodTipo").ToString
                                registro("Dni") = dr1("Dni").ToString
                                registro("Nombre") = dr1("Nombre").ToString
                                registro("Porcentaje") = dr1("Porcentaje")
                                Tabla.Rows.Add(registro)
                            End While
                            dr1.Close()
                        End Using
                        ' Cargo los datos a generar en los ficheros y ejecuto por cada registro de la oferta 
                        ' Genero el contenido de los xml y los ficheros pdf 
                        SQL = <![CDATA[select ofertas.*,anexo.garantia impogaran From ofertas inner join anexo on ofertas.numprop=anexo.numprop order by codoferta]]>.Value
                        Comm.CommandText = SQL
                        Dim contador As Integer = 0
                        Using dr2 As SqliteDataReader = Comm.ExecuteReader()
                            While dr2.Read
                                ' Both folders are recreated on every pass because
                                ' ComprimiryCifrar deletes them after zipping, so each offer
                                ' starts with empty F1 and F2 folders.
                                Dim rutaTemp1 As String = Path.Combine(Globales.g_strPathTemp, "F1")
                                Dim rutaTemp2 As String = Path.Combine(Globales.g_strPathTemp, "F2")
                                ' Crear la carpeta temporal si no existe declarar rutas y crear las carpetas 
                                ' Uso el nombre de la carpeta para los ficheros
                                If Not Directory.Exists(rutaTemp1) Then
                                    Directory.CreateDirectory(rutaTemp1)
                                End If
                                If Not Directory.Exists(rutaTemp2) Then
                                    Directory.CreateDirectory(rutaTemp2)
                                End If
                                contador += 1
                                ' Example: the second offer for document number D1 and NumProp 15
                                ' gives 2_D1_15. This name is used for both XML files and, in
                                ' ComprimiryCifrar, for the destination subfolder.
                                Dim fichero As String = contador & "_" & TxtDni.Text & "_" & dr2("NumProp").ToString
                                ' Creo el contenido del XLM de la primera carpeta F1 añadiendo los datos del 
                                ' solicitante y los datos de cabecera de la oferta y cada licitador
                                Dim rutaDocumento As String = Path.Combine(rutaTemp1, $"{fichero}.xml")
                                ' Configuración para escribir el XML con codificación UTF-8 y con indentación
                                Dim settings As New XmlWriterSettings With {
                                   .Indent = True,
                                   .Encoding = System.Text.Encoding.UTF8
                                }
                                ' The F1 XML carries the applicant, the offer header with the
                                ' anexo guarantee amount and every licitador of this offer;
                                ' Importe is left out here and appears only in F2.
                                Using writer As XmlWriter = XmlWriter.Create(rutaDocumento, settings)
                                    writer.WriteStartDocument()
                                    writer.WriteStartElement("Oferta")
                                    writer.WriteAttributeString("Subasta", LblSubasta.Text)
                                    writer.WriteAttributeString("Fichero", "F1")
                                    writer.WriteAttributeString("Clavefichero", dr2("Clave").ToString)
                                    writer.WriteElementString("dni", TxtDni.Text)
                                    writer.WriteElementString("Nombre", TxtNombre.Text)
                                    writer.WriteElementString("NumProp", CStr(dr2("Numprop")))
                                    writer.WriteElementString("NumSubasta", CStr(dr2("NumSubasta")))
                                    writer.WriteElementString("Garantia", CStr(dr2("impogaran")))
                                    ' Agrego TODOS los licitadores de esa oferta 
                                    writer.WriteStartElement("Licitadores")
                                    ' Filters the in-memory licitadores by this offer's code.
                                    ' Comprobarlicipdf has already required at least one licitador
                                    ' for every offer in the grid.
                                    Dim filas As DataRow() = Tabla.Select($"codoferta = '{dr2("Codoferta")}'")
                                    For Each fila As DataRow In filas
                                        writer.WriteStartElement("Licitador")
                                        writer.WriteElementString("dni", fila("dni").ToString)
                                        writer.WriteElementString("Nombre", fila("nombre").ToString)
                                        ' Porcentaje is a Decimal written with ToString, so its
                                        ' decimal separator follows the current culture.
                                        writer.WriteElementString("Porcentaje", fila("porcentaje").ToString)
                                        writer.WriteEndElement()
                                    Next
                                    writer.WriteEndElement()
                                    writer.WriteEndElement()
                                    writer.WriteEndDocument()
                                End Using

                                ' Creo los documentos pdf
                                If Not IsDBNull(dr2("Garantia")) Then
                                    Dim contenidoGarantia As Byte() = CType(dr2("Garantia"), Byte())
                                    Dim ficheropdf As String = Path.Combine(rutaTemp1, TxtDni.Text & "_" & dr2("NumProp").ToString & "G.pdf")
                                    File.WriteAllBytes(ficheropdf, contenidoGarantia)
                                End If
                                If Not IsDBNull(dr2("Pago")) Then
                                    Dim contenidoPago As Byte() = CType(dr2("Pago"), Byte())
                                    Dim ficheropdf As String = Path.Combine(rutaTemp1, TxtDni.Text & "_" & dr2("NumProp").ToString & "P.pdf")
                                    File.WriteAllBytes(ficheropdf, contenidoPago)
                                End If
                                If Not IsDBNull(dr2("Declaracion")) Then
                                    Dim contenidoDecla As Byte() = CType(dr2("Declaracion"), Byte())
                                    Dim ficheropdf As String = Path.Combine(rutaTemp1, TxtDni.Text & "_" & dr2("NumProp").ToString & "D.pdf")
                                    File.WriteAllBytes(ficheropdf, contenidoDecla)
                                End If
                                ' Creo el contenido del XLM de la segunda carpeta  F2
                                rutaDocumento = Path.Combine(rutaTemp2, $"{fichero}.xml")
                                ' F2 repeats the header and the licitadores but carries Importe
                                ' instead of the guarantee, reusing the same writer settings.
                                Using writer As XmlWriter = XmlWriter.Create(rutaDocumento, settings)
                                    writer.WriteStartDocument()
                                    writer.WriteStartElement("Oferta")
                                    writer.WriteAttributeString("Subasta", LblSubasta.Text)
                                    writer.WriteAttributeString("Fichero", "F2")
                                    writer.WriteAttributeString("Clavefichero", dr2("Clave").ToString)
                                    writer.WriteElementString("dni", TxtDni.Text)
                                    writer.WriteElementString("Nombre", TxtNombre.Text)
                                    writer.WriteElementString("NumProp", CStr(dr2("Numprop")))
                                    writer.WriteElementString("NumSubasta", CStr(dr2("NumSubasta")))
                                    writer.WriteElementString("Importe", CStr(dr2("Importe")))
                                    writer.WriteStartElement("Licitadores")
                                    Dim filas As DataRow() = Tabla.Select($"codoferta = '{dr2("Codoferta")}'")
                                    For Each fila As DataRow In filas
                                        writer.WriteStartElement("Licitador")
                                        writer.WriteElementString("dni", fila("dni").ToString)
                                        writer.WriteElementString("Nombre", fila("nombre").ToString)
                                        writer.WriteElementString("Porcentaje", fila("porcentaje").ToString)
                                        writer.WriteEndElement()
                                    Next
                                    writer.WriteEndElement()
                                    writer.WriteEndElement()
                                    writer.WriteEndDocument()
                                End Using
                                ' Comprimir, cifrar y grabar los ficheros
                                ComprimiryCifrar(fichero, dr2("Clave").ToString, rutaTemp1, rutaTemp2, folderDialog.SelectedPath)
                            End While
                            dr2.Close()
                        End Using
                    End Using
                End Using
                ' Reached only when the loop finishes without an exception. Explorer then opens
                ' the destination folder, which holds one subfolder per offer.
                Conexion.Close()
                Cursor = Cursors.Default
                Process.Start("explorer.exe", folderDialog.SelectedPath)
                MsgBox("Proceso Terminado correctamente", MsgBoxStyle.Information, Title:="Cifrar ofertas")
            Else
                MsgBox("Proceso cancelado", MsgBoxStyle.Information, Title:="Cifrar ofertas")
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Replaces the stored applicant inside one transaction: existing rows are deleted and the
    ''' current type, document number and name inserted, so the table ends with exactly one row,
    ''' which CargaDatos reads back on the next load. Any exception rolls both steps back and its
    ''' message is returned; success returns an empty string.
    ''' </summary>
    Private Function AltaRepresentante(paramConexion As SqliteConnection) As String
        '<summary>
        ' Carga el solicitante o reprentante
        '</summary>
        Using Transaccion As SqliteTransaction = paramConexion.BeginTransaction()
            Try
                ' Verificar si la tabla está vacía
                Using Comm As New SqliteCommand With {.Connection = paramConexion}
                    Dim SQL As String
                    Comm.CommandType = CommandType.Text
                    Comm.CommandText = "select count(*) from representante"
                    Comm.Transaction = Transaccion
                    ' The count only serves to skip the delete when the table is already empty.
                    ' Because of the single-row rule it is 0 or 1, well inside CByte's range.
                    If CByte(Comm.ExecuteScalar) > 0 Then
                        SQL = "delete from representante"
                        Comm.CommandText = SQL
                        Comm.ExecuteNonQuery()
                    End If
                    ' Ya está la tabla sin ningun registro se realiza el insert 
                    SQL = "insert into representante values (@Codtipo,@Dni,@Nombre)"
                    Comm.CommandText = SQL
                    ' The insert has no column list, so the values must follow the table's column
                    ' order: type code, document number, name.
                    Comm.Parameters.AddWithValue("@Codtipo", CmbTipo.SelectedValue)
                    Comm.Parameters.AddWithValue("@Dni", TxtDni.Text)
                    Comm.Parameters.AddWithValue("@Nombre", TxtNombre.Text)
                    Comm.ExecuteNonQuery()
                End Using
                Transaccion.Commit()
                Return ""
            Catch ex As Exception
                Transaccion.Rollback()
                Return ex.Message
            End Try
        End Using
    End Function
    ''' <summary>
    ''' Zips each temporary folder, deletes both folders, encrypts each zip to the embedded public
    ''' key and wraps the armored result in a .cif XML. The .cif files go in a subfolder named
    ''' paramId under the chosen destination. Example: clave K and id 2_D1_15 give temporary
    ''' F1_K.zip and F1_K.pgp and the final file destino\2_D1_15\F1_K.cif, and likewise for F2.
    ''' </summary>
    Private Sub ComprimiryCifrar(paramId As String, paramClave As String, paramRuta1 As String, paramRuta2 As String, paramDestino As String)
        '<summary>
        ' Comprime y cifra los ficheros de la oferta
        '</summary>

        ' Ficheros temporales
        Dim FicheroZIP1 = Path.Combine(Globales.g_strPathTemp, "F1" & "_" & paramClave & ".zip")
        Dim FicheroZIP2 = Path.Combine(Globales.g_strPathTemp, "F2" & "_" & paramClave & ".zip")
        Dim FicheroPGP1 = Path.Combine(Globales.g_strPathTemp, "F1" & "_" & paramClave & ".pgp")
        Dim FicheroPGP2 = Path.Combine(Globales.g_strPathTemp, "F2" & "_" & paramClave & ".pgp")
        'Comprimir directorios
        Dim Carpeta As String = Path.Combine(paramDestino, paramId)
        If Not Directory.Exists(Carpeta) Then
            Directory.CreateDirectory(Carpeta)
        End If
        ' Comprimo los ficheros
        IO.Compression.ZipFile.CreateFromDirectory(paramRuta1, FicheroZIP1, IO.Compression.CompressionLevel.Optimal, False)
        IO.Compression.ZipFile.CreateFromDirectory(paramRuta2, FicheroZIP2, IO.Compression.CompressionLevel.Optimal, False)
        ' The folders are removed right after zipping, which is why BtnCifrar_Click recreates them
        ' for each offer.
        Directory.Delete(paramRuta1, True)
        Directory.Delete(paramRuta2, True)
        ' Leer la clave pública
        Dim publicKey As PgpPublicKey = ReadPublicKey(My.Resources.ClavePublica)
        'Cifro y guardo los ficheros
        EncryptFile(FicheroZIP1, FicheroPGP1, publicKey)
        CrearXml(FicheroPGP1, paramClave, Path.Combine(Carpeta, "F1" & "_" & paramClave & ".cif"), "F1")
        EncryptFile(FicheroZIP2, FicheroPGP2, publicKey)
        CrearXml(FicheroPGP2, paramClave, Path.Combine(Carpeta, "F2" & "_" & paramClave & ".cif"), "F2")
        ' elimino los temporales
        File.Delete(FicheroZIP1)
        File.Delete(FicheroZIP2)
        File.Delete(FicheroPGP1)
        File.Delete(FicheroPGP2)
    End Sub
    ''' <summary>
    ''' Works on the grid rows, so it reflects the last CargarOfertas. The first failing row ends
    ''' the scan with False, and an empty grid passes with True.
    ''' </summary>
    Private Function Comprobarlicipdf() As Boolean
        '<summary>
        ' recorro todas las ofertas cargadas en el datagrid para ver si tienen licitadores
        ' tienen documentos o que la suma de los porcentajes es 0 sea 100%
        '</summary>

        For Each fila As DataGridViewRow In DtgOfertas.Rows
            ' The placeholder new row, when the grid shows one, holds no values and is skipped.
            If fila.IsNewRow Then Continue For
            ' Each offer needs at least one licitador, percentages summing to exactly 100 (held as
            ' Decimal, so three of 33,33 fail), and all three PDFs.
            If Convert.ToInt32(fila.Cells("ClmLicitadores").Value) = 0 OrElse Convert.ToDecimal(fila.Cells("ClmPorcen").Value) <> 100 OrElse
               Convert.ToInt32(fila.Cells("ClmPdfGarantia").Value) = 0 OrElse Convert.ToInt32(fila.Cells("ClmPdfPago").Value) = 0 OrElse
               Convert.ToInt32(fila.Cells("ClmpdfDeclaracion").Value) = 0 Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' GetDecoderStream accepts armored or binary key data, and the bundle is scanned ring by ring.
    ''' The first key usable for encryption is returned, so a key that can only sign is passed over.
    ''' If none qualifies, ArgumentException is thrown to the caller.
    ''' </summary>
    Private Function ReadPublicKey(ByVal publicKeyText As String) As PgpPublicKey
        '<summary>
        ' lee la clave publica de cifrado
        '</summary>
        Using ms2 As New MemoryStream(Encoding.ASCII.GetBytes(publicKeyText))
            Dim decodedStream As Stream = PgpUtilities.GetDecoderStream(ms2)
            Dim key As New PgpPublicKeyRingBundle(decodedStream)
            For Each keyRing As PgpPublicKeyRing In key.GetKeyRings()
                For Each keyListKey As PgpPublicKey In keyRing.GetPublicKeys()
                    If keyListKey.IsEncryptionKey Then
                        Return keyListKey
                    End If
                Next
            Next
        End Using
        Throw New ArgumentException("No encontrada la clave publica para encritar")
    End Function
    ''' <summary>
    ''' Builds the OpenPGP layers from the inside out. The zip bytes go into a binary literal packet
    ''' with the file name and time, that goes into CAST5-encrypted data with an integrity packet
    ''' for the given key, and that into ASCII armor written to outputFilePath. The nested Using
    ''' blocks close in reverse order, writing each layer's closing data before the armor trailer,
    ''' so the file is complete only after the outermost block ends.
    ''' </summary>
    Private Sub EncryptFile(inputFilePath As String, outputFilePath As String, pubKey As PgpPublicKey)
        '<summary>
        ' encripta los ficheros proporcionados con clave publica
        '</summary>
        Using outputFileStream As Stream = File.Create(outputFilePath)
            Using armoredOutputStream As New ArmoredOutputStream(outputFileStream)
                Dim encryptedDataGenerator As New PgpEncryptedDataGenerator(SymmetricKeyAlgorithmTag.Cast5, True, New Org.BouncyCastle.Security.SecureRandom())
                encryptedDataGenerator.AddMethod(pubKey)

                ' Supplying a 4096-byte buffer makes the encrypted stream use partial-length
                ' packets, so its total size need not be known in advance.
                Using encryptedOut As Stream = encryptedDataGenerator.Open(armoredOutputStream, New Byte(4095) {})
                    Using inputFileStream As Stream = File.OpenRead(inputFilePath)
                        Dim literalDataGenerator As New PgpLiteralDataGenerator()
                        Using literalOut As Stream = literalDataGenerator.Open(encryptedOut, "b"c, Path.GetFileName(inputFilePath), inputFileStream.Length, DateTime.Now)
                            ' The whole file is read into memory at once; CInt limits this to
                            ' files under 2 GB, beyond which the conversion overflows.
                            Dim buffer As Byte() = New BinaryReader(inputFileStream).ReadBytes(CInt(inputFileStream.Length))
                            literalOut.Write(buffer, 0, buffer.Length)
                        End Using
                    End Using
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Reads the armored .pgp file back as text, which works because armor is plain ASCII. It
    ''' stores that text as FicheroCifrado next to the auction label, a timestamp, the F1/F2 label
    ''' and the clave; XElement escapes any markup characters when saving.
    ''' </summary>
    Private Sub CrearXml(paramFicheropgp As String, paramClave As String, paramDestino As String, paramFichero As String)
        '<summary>
        ' crea el xml final que contiene los ficheros cifrados
        '</summary>
        ' Leer el texto desde el archivo PGP
        Dim FicheroCifrado As String = File.ReadAllText(paramFicheropgp)
        Dim subasta As String = LblSubasta.Text
        ' In this custom format T is not a specifier and is copied literally, giving a sortable
        ' local timestamp with a T between date and time on a 24-hour clock.
        Dim FechaCifrado As String = Now.ToString("yyyy-MM-ddTHH:mm:ss")
        ' Crear el documento XML
        Dim xmlDocument As New XElement("Subastas", New XElement("Subasta", subasta), New XElement("FechaCifrado", FechaCifrado),
                                           New XElement("Fichero", paramFichero), New XElement("Clave", paramClave), New XElement("FicheroCifrado", FicheroCifrado))
        ' Establecer la codificación UTF-8 en la declaración XML
        Dim xmlWriterSettings As New XmlWriterSettings With {
        .Encoding = Encoding.UTF8,
        .Indent = True
    }

        ' Guardar el documento XML con la codificación especificada
        Using writer As XmlWriter = XmlWriter.Create(paramDestino, xmlWriterSettings)
            xmlDocument.Save(writer)
        End Using
    End Sub
    ''' <summary>
    ''' Same layering as EncryptFile, but into memory and returned as an ASCII string, with the
    ''' input copied in chunks instead of read whole. The MemoryStream is read only after the
    ''' armored stream's Using ends, so the armor trailer is included.
    ''' </summary>
    Private Function EncryptFileArmored(inputFilePath As String, pubKey As PgpPublicKey) As String
        '<summary>
        ' encripta los ficheros proporcionados con clave publica en formato string
        '</summary>
        Using inputStream As Stream = File.OpenRead(inputFilePath)
            Using outputStream As New MemoryStream()
                Using armoredOutputStream As New ArmoredOutputStream(outputStream)
                    Dim encryptedDataGenerator As New PgpEncryptedDataGenerator(SymmetricKeyAlgorithmTag.Cast5, True, New Org.BouncyCastle.Security.SecureRandom())
                    encryptedDataGenerator.AddMethod(pubKey)

                    Using encryptedOut As Stream = encryptedDataGenerator.Open(armoredOutputStream, New Byte(4095) {})
                        Dim literalDataGenerator As New PgpLiteralDataGenerator()
                        Using literalOut As Stream = literalDataGenerator.Open(encryptedOut, "b"c, Path.GetFileName(inputFilePath), inputStream.Length, DateTime.Now)
                            ' In Visual Basic buffer(4096) has an upper bound of 4096, so it holds
                            ' 4097 bytes. Each pass writes only bytesRead, and the loop stops when
                            ' Read returns 0.
                            Dim buffer(4096) As Byte
                            Dim bytesRead As Integer
                            Do
                                bytesRead = inputStream.Read(buffer, 0, buffer.Length)
                                If bytesRead > 0 Then
                                    literalOut.Write(buffer, 0, bytesRead)
                                End If
                            Loop While bytesRead > 0

                        End Using
                    End Using
                End Using
                Return Encoding.ASCII.GetString(outputStream.ToArray())
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Same as EncryptFile but without ArmoredOutputStream, so outputFilePath receives binary
    ''' OpenPGP data instead of text.
    ''' </summary>
    Private Sub EncryptFileBinary(inputFilePath As String, outputFilePath As String, pubKey As PgpPublicKey)
        Using output As Stream = File.Create(outputFilePath)
            Dim encryptedDataGenerator As New PgpEncryptedDataGenerator(SymmetricKeyAlgorithmTag.Cast5, True, New Org.BouncyCastle.Security.SecureRandom())
            encryptedDataGenerator.AddMethod(pubKey)

            Using encryptedOut As Stream = encryptedDataGenerator.Open(output, New Byte(4095) {})
                Using inputFile As Stream = File.OpenRead(inputFilePath)
                    Dim literalDataGenerator As New PgpLiteralDataGenerator()
                    Using literalOut As Stream = literalDataGenerator.Open(encryptedOut, "b"c, Path.GetFileName(inputFilePath), inputFile.Length, DateTime.Now)
                        Dim buffer As Byte() = New BinaryReader(inputFile).ReadBytes(CInt(inputFile.Length))
                        literalOut.Write(buffer, 0, buffer.Length)
                    End Using
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Double-clicking a data row takes the same path as the edit button; header rows (index -1)
    ''' are ignored.
    ''' </summary>
    Private Sub DtgOfertas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DtgOfertas.CellDoubleClick
        ' Asegúrate de que se hizo doble clic en una fila (y no en los encabezados)
        If e.RowIndex >= 0 AndAlso DtgOfertas.Rows.Count <> 0 Then
            TlbEditar.PerformClick()
        End If
    End Sub
    Private Sub TxtDni_Validating(sender As Object, e As CancelEventArgs) Handles TxtDni.Validating
        ' The document number is checked only when the selected type code is "1"; other types, or
        ' an empty box, just clear the error. A non-empty message from FuncValidarNIFCIFNIE is
        ' shown, and e.Cancel keeps focus in the box until it is corrected.
        If TxtDni.Text <> "" And CmbTipo.SelectedValue = "1" Then
            Using oper As New ClsValidaCifNifNie
                Dim resp As String
                resp = oper.FuncValidarNIFCIFNIE(TxtDni.Text)
                If resp <> "" Then
                    ErrorProvider1.SetError(TxtDni, resp)
                    e.Cancel = True
                Else
                    ErrorProvider1.SetError(TxtDni, "")
                End If
            End Using
        Else
            ErrorProvider1.SetError(TxtDni, "")
        End If
    End Sub
    ''' <summary>
    ''' Loads TTipoDocumento into a DataTable that shows Tipo and uses CodTipo as value;
    ''' AltaRepresentante stores that value and CargaDatos selects by it.
    ''' </summary>
    Private Sub CargarCombo()
        '<summary>
        ' Funcion que carga el combotipo 
        '</summary>
        Using Conexion As SqliteConnection = ClsOperBBDD.ObtenerConexion()
            Dim SQL As String = "SELECT * FROM TTipoDocumento"
            Using Comm As SqliteCommand = New SqliteCommand With {.CommandType = CommandType.Text,
                                                                  .CommandText = SQL,
                                                               .Connection = Conexion}
                Dim tabla As New DataTable
                Using dlr As SqliteDataReader = Comm.ExecuteReader()
                    tabla.Load(dlr)
                End Using
                CmbTipo.DataSource = tabla
                CmbTipo.DisplayMember = "Tipo"
                CmbTipo.ValueMember = "CodTipo"
            End Using
            Conexion.Close()
        End Using
    End Sub
    Private Sub FrmOfertas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' <summary>
        ' Abre el manual de usuario en formato pdf cuando se pulsa la tecla F1
        ' </summary>

        If e.KeyCode = Keys.F1 Then

            Try
                e.Handled = True
                ' The manual is looked for next to the executable. A missing file produces a
                ' message instead of an exception, and any failure in the shell launch is caught
                ' and shown.
                Dim rutaPDF As String = Path.Combine(Application.StartupPath, "MANUAL DE USUARIO.pdf")
                If Not File.Exists(rutaPDF) Then
                    MsgBox("No existe el fichero MANUAL DE USUARIO.pdf", MsgBoxStyle.Critical, "Ayuda")
                    Return
                End If

                Process.Start(New ProcessStartInfo() With {
                    .FileName = rutaPDF,
                    .UseShellExecute = True
                })

            Catch ex As Exception

                MsgBox($"Error al intentar abrir el PDF: {ex.Message}", MsgBoxStyle.Critical, "Ayuda")
            End Try
        End If

    End Sub
End Class
