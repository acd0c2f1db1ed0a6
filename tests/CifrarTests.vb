Imports System.IO.Compression
Imports System.Text
Imports Org.BouncyCastle.Bcpg.OpenPgp
Imports Subastas

''' <summary>"Cifrar Ofertas", and the help on F1.</summary>
Public Class CifrarTests
    Implements IDisposable

    ''' <summary>
    ''' Output folder for the encrypted bids, under the system temp path; each test instance starts
    ''' with it empty.
    ''' </summary>
    Private ReadOnly Destino As String = Path.Combine(Path.GetTempPath(), "cifradas")

    ''' <summary>
    ''' Each test gets a new keyed database, an empty Destino (deleted recursively, since a run
    ''' leaves one subfolder per bid), the program's temp folder, and the two sample bids. Sembrar
    ''' must come after NuevaBase, because it inserts into the tables NuevaBase creates.
    ''' </summary>
    Public Sub New()
        NuevaBase()
        If Directory.Exists(Destino) Then Directory.Delete(Destino, True)
        Directory.CreateDirectory(Destino)
        Directory.CreateDirectory(Globales.g_strPathTemp)
        Sembrar()
    End Sub

    ''' <summary>
    ''' CerrarTodo closes every window and rethrows the first exception raised inside a window
    ''' answer, so a failing answer fails the test here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CerrarTodo()
    End Sub

    ''' <summary>The main window with the representative filled in; "Cifrar Ofertas" with the folder answered by carpeta (Nothing: cancelled).</summary>
    Private Function Cifrar(nombre As String, carpeta As String) As Aviso
        ' Both answers are queued before the click, because BtnCifrar's handler does not return
        ' while its modal folder dialog and message box are open; they are matched by window type,
        ' not by order. Limpiar then drops whatever was not used, so a leftover answer cannot
        ' reply to a later window.
        Dim frm As FrmOfertas = Principal()
        frm.CmbTipo.SelectedValue = "1"
        frm.TxtDni.Text = "12345678Z"
        frm.TxtNombre.Text = nombre
        ElegirCarpeta(carpeta)
        Dim aviso As Aviso = Responder()
        frm.BtnCifrar.PerformClick()
        frm.BtnSalir.PerformClick()
        Limpiar()
        Return aviso
    End Function

    ''' <summary>The zip inside a .cif file, decrypted with the test's private key.</summary>
    Private Function Abrir(cif As String, ByRef xml As XElement) As ZipArchive
        ' The .cif file is XML: FicheroCifrado holds the PGP message as ASCII text, and the caller
        ' reads the other elements through xml.
        xml = XElement.Load(cif)
        Using clave As Stream = File.OpenRead(Path.Combine(Application.StartupPath, "clave_privada.asc"))
            Dim secretas As New PgpSecretKeyRingBundle(PgpUtilities.GetDecoderStream(clave))
            Dim objetos As New PgpObjectFactory(PgpUtilities.GetDecoderStream(New MemoryStream(Encoding.ASCII.GetBytes(xml.Element("FicheroCifrado").Value))))
            Dim lista As PgpEncryptedDataList = DirectCast(objetos.NextPgpObject(), PgpEncryptedDataList)
            Dim datos As PgpPublicKeyEncryptedData = lista.GetEncryptedDataObjects().Cast(Of PgpPublicKeyEncryptedData).First()
            ' The key comes from clave_privada.asc beside the runner, with an empty passphrase,
            ' and is picked by the key id of the first public-key packet.
            Dim privada As PgpPrivateKey = secretas.GetSecretKey(datos.KeyId).ExtractPrivateKey(New Char() {})
            ' The decrypted stream's first object is cast straight to literal data, so a
            ' compressed layer would throw; its bytes are the zip, copied into memory so the
            ' archive outlives the key stream.
            Dim literal As PgpLiteralData = DirectCast(New PgpObjectFactory(datos.GetDataStream(privada)).NextPgpObject(), PgpLiteralData)
            Dim zip As New MemoryStream()
            literal.GetInputStream().CopyTo(zip)
            Return New ZipArchive(zip)
        End Using
    End Function

    ''' <summary>
    ''' Reads one entry whole; for a missing name GetEntry returns Nothing and the test fails with
    ''' an exception.
    ''' </summary>
    Private Function Leer(zip As ZipArchive, nombre As String) As Byte()
        Using datos As New MemoryStream()
            zip.GetEntry(nombre).Open().CopyTo(datos)
            Return datos.ToArray()
        End Using
    End Function

    ''' <summary>Every bid written as F1 and F2 .cif files that decrypt to the bid's data.</summary>
    <Fact>
    Public Sub CifraCadaOfertaEnSuCarpeta()
        Dim aviso As Aviso = Cifrar("Ana Pérez", Destino)
        Assert.Equal("Proceso Terminado correctamente", aviso.Texto)
        ' One folder per bid, named bid code, representative's document and property number: bid 1
        ' on 102 gives 1_12345678Z_102. The list is sorted because GetDirectories promises no
        ' order.
        Assert.Equal({"1_12345678Z_102", "2_12345678Z_101"}, Directory.GetDirectories(Destino).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(d) d))
        Dim carpeta As String = Path.Combine(Destino, "1_12345678Z_102")
        Dim xml As XElement = Nothing
        Dim f1 As ZipArchive = Abrir(Path.Combine(carpeta, "F1_c1.cif"), xml)
        Assert.Equal("Subasta de inmuebles 2026/01|F1|c1", String.Join("|", xml.Element("Subasta").Value, xml.Element("Fichero").Value, xml.Element("Clave").Value))
        ' Ordinal order puts 12345678Z_… before 1_…, since '2' (0x32) sorts below '_' (0x5F).
        Assert.Equal({"12345678Z_102D.pdf", "12345678Z_102G.pdf", "12345678Z_102P.pdf", "1_12345678Z_102.xml"}, f1.Entries.Select(Function(e) e.FullName).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.Equal(G, Leer(f1, "12345678Z_102G.pdf"))
        Assert.Equal(P, Leer(f1, "12345678Z_102P.pdf"))
        Assert.Equal(D, Leer(f1, "12345678Z_102D.pdf"))
        Dim oferta As XElement = XElement.Load(New MemoryStream(Leer(f1, "1_12345678Z_102.xml")))
        ' Decimals come with a comma: the percentage 60.5 is written as 60,5.
        Assert.Equal("F1|12345678Z|Ana Pérez|102|3|2500,5|P1 Uno 60,5;12345678Z Dos 39,5", String.Join("|", oferta.@Fichero, oferta.Element("dni").Value, oferta.Element("Nombre").Value,
            oferta.Element("NumProp").Value, oferta.Element("NumSubasta").Value, oferta.Element("Garantia").Value,
            String.Join(";", oferta.Element("Licitadores").Elements("Licitador").Select(Function(l) l.Element("dni").Value & " " & l.Element("Nombre").Value & " " & l.Element("Porcentaje").Value))))
        Dim f2 As ZipArchive = Abrir(Path.Combine(carpeta, "F2_c1.cif"), xml)
        Assert.Equal("F2", xml.Element("Fichero").Value)
        ' Single requires the F2 zip to hold exactly one entry, the XML with the amount and the
        ' bidders.
        oferta = XElement.Load(f2.Entries.Single().Open())
        Assert.Equal("41000|2", oferta.Element("Importe").Value & "|" & oferta.Element("Licitadores").Elements().Count())
        Assert.True(File.Exists(Path.Combine(Destino, "2_12345678Z_101", "F2_c2.cif")))
        Assert.False(Directory.Exists(Path.Combine(Globales.g_strPathTemp, "F1")) OrElse Directory.Exists(Path.Combine(Globales.g_strPathTemp, "F2")))
        Assert.Equal("1|12345678Z|Ana Pérez", Sql("select Codtipo || '|' || Dni || '|' || Nombre from Representante"))
    End Sub

    ''' <summary>The refusals of "Cifrar Ofertas": no representative, incomplete bids, the folder dialog cancelled.</summary>
    <Fact>
    Public Sub SinDatosOIncompletasNoCifra()
        Assert.Equal("Faltan datos", Cifrar("", Destino).Titulo)
        ' With no bidders, then with one at 99, then at 100 but without a declaración PDF, bid 2
        ' is refused each time.
        Sql("delete from Licitadores where CodOferta = 2")
        Assert.Equal("Ofertas incompletas", Cifrar("Ana", Destino).Titulo)
        Sql("insert into Licitadores (CodOferta, CodTipo, Dni, Nombre, Porcentaje) values (2, '2', 'P3', 'Tres', 99)")
        Assert.Equal("Ofertas incompletas", Cifrar("Ana", Destino).Titulo)
        Sql("update Licitadores set Porcentaje = 100 where CodOferta = 2")
        Sql("update Ofertas set Declaracion = null where CodOferta = 2")
        Assert.Equal("Ofertas incompletas", Cifrar("Ana", Destino).Titulo)
        ' None of the refusals wrote anything to Destino.
        Assert.Empty(Directory.GetFileSystemEntries(Destino))
        Sql("update Ofertas set Declaracion = @p0 where CodOferta = 2", D)
        Assert.Equal("Proceso cancelado", Cifrar("Ana", Nothing).Texto)
        Assert.Equal("Proceso cancelado", Cifrar("Berta", Nothing).Texto)
        ' group_concat over the whole table gives only Berta: each run replaces the stored
        ' representative, even when the folder is then cancelled.
        Assert.Equal("Berta", Sql("select group_concat(Nombre) from Representante"))
        Assert.Empty(Directory.GetFileSystemEntries(Destino))
    End Sub

    ''' <summary>F1 looks for the manual beside the program.</summary>
    <Fact>
    Public Sub AyudaConF1()
        Dim manual As String = Path.Combine(Application.StartupPath, "MANUAL DE USUARIO.pdf")
        Dim frm As FrmOfertas = Principal()
        ' The manual is moved aside inside Try/Finally, so it is put back even if raising the key
        ' throws; the second half of the test needs it.
        Dim aviso As Aviso = Responder()
        File.Move(manual, manual & ".aparte")
        Try
            ' Disparar calls the form's protected OnKeyDown, which raises KeyDown as a key press
            ' would.
            Disparar(frm, "OnKeyDown", New KeyEventArgs(Keys.F1))
        Finally
            File.Move(manual & ".aparte", manual)
        End Try
        Assert.Equal("No existe el fichero MANUAL DE USUARIO.pdf", aviso.Texto)
        ' With the manual it is handed to the viewer; this host has none, and says so.
        aviso = Responder()
        ' A new answer is queued because the first was used by the earlier message.
        Disparar(frm, "OnKeyDown", New KeyEventArgs(Keys.F1))
        Assert.Equal("Ayuda", aviso.Titulo)
        Assert.StartsWith("Error al intentar abrir el PDF", aviso.Texto)
    End Sub
End Class
