Imports System.ComponentModel
Imports Microsoft.Data.Sqlite
Imports Subastas
Imports Modo = Subastas.ClsTextboxNumeric.ValidationMode

''' <summary>The parts the screens rest on.</summary>
Public Class PartesTests

    Private Function Caja(modo As Modo, Optional texto As String = "") As ClsTextboxNumeric
        Return New ClsTextboxNumeric With {.ValidationType = modo, .Text = texto}
    End Function

    ''' <summary>The key as the box leaves it: Nothing when refused.</summary>
    Private Function Tecla(caja As ClsTextboxNumeric, c As Char, Optional posicion As Integer = -1) As String
        ' The default of -1 leaves the caret where setting Text left it, and a position of 0 or
        ' more moves it first, which the minus-sign cases need.
        If posicion >= 0 Then caja.SelectionStart = posicion
        Dim e As New KeyPressEventArgs(c)
        Disparar(caja, "OnKeyPress", e)
        Return If(e.Handled, Nothing, CStr(e.KeyChar))
    End Function

    Private Function Valida(caja As ClsTextboxNumeric) As String
        Dim e As New CancelEventArgs()
        Disparar(caja, "OnValidating", e)
        ' Joins the cancel flag and the colour name into one string, such as "True LightCoral" for
        ' refused text or "False White" for accepted text.
        Return e.Cancel & " " & caja.BackColor.Name
    End Function

    ''' <summary>Keys accepted and refused in each mode.</summary>
    <Fact>
    Public Sub TeclasSegunElModo()
        Assert.Equal("a", Tecla(Caja(Modo.Normal), "a"c))
        Assert.Equal("5", Tecla(Caja(Modo.NumerosEnteros), "5"c))
        Assert.Null(Tecla(Caja(Modo.NumerosEnteros), ","c))
        Assert.Equal(ChrW(8), Tecla(Caja(Modo.NumerosEnteros), ChrW(8)))
        ' With no comma yet in "12", the decimal point is accepted and handed back as a comma.
        Assert.Equal(",", Tecla(Caja(Modo.NumerosDecimales, "12"), "."c))
        Assert.Null(Tecla(Caja(Modo.NumerosDecimales), ","c))
        ' "1,2" already holds a comma, so a second one is refused.
        Assert.Null(Tecla(Caja(Modo.NumerosDecimales, "1,2"), ","c))
        Assert.Null(Tecla(Caja(Modo.NumerosDecimales), "-"c))
        Assert.Null(Tecla(Caja(Modo.NumerosDecimales), "a"c))
        ' A minus is taken only at position 0 and only in NumerosDeciNeg; at position 1 the same
        ' key is refused.
        Assert.Equal("-", Tecla(Caja(Modo.NumerosDeciNeg, "12"), "-"c, 0))
        Assert.Null(Tecla(Caja(Modo.NumerosDeciNeg, "12"), "-"c, 1))
        ' A decimal point needs a digit before it: after a lone "-" it is refused, after "-1" it
        ' becomes a comma.
        Assert.Null(Tecla(Caja(Modo.NumerosDeciNeg, "-"), "."c))
        Assert.Equal(",", Tecla(Caja(Modo.NumerosDeciNeg, "-1"), "."c))
    End Sub

    ''' <summary>Text set or pasted is filtered.</summary>
    <Fact>
    Public Sub TextoFiltrado()
        ' Unlike typing, setting Text silently drops what the mode refuses instead of rejecting
        ' the whole string.
        Assert.Equal("12", Caja(Modo.NumerosEnteros, "1a,2").Text)
        ' Everything from the second comma on is lost, digits included, so "12,3,45" keeps only
        ' "12,3".
        Assert.Equal("12,3", Caja(Modo.NumerosDecimales, "12,3,45").Text)
        ' Here the dot is dropped rather than turned into a comma, so the digits run together as
        ' "123".
        Assert.Equal("123,5", Caja(Modo.NumerosDecimales, "1.23-,5a").Text)
        ' A minus found inside the text is moved to the front, giving "-12" from "1-2".
        Assert.Equal("-12", Caja(Modo.NumerosDeciNeg, "1-2").Text)
        Assert.Equal("a-1,2,3", Caja(Modo.Normal, "a-1,2,3").Text)
    End Sub

    ''' <summary>Validating refuses a non-number or a bad e-mail; empty passes.</summary>
    <Fact>
    Public Sub ValidacionDelTexto()
        ' Text that survives filtering can still be no number, a lone comma or a lone minus;
        ' validation cancels and paints it LightCoral.
        Assert.Equal("True LightCoral", Valida(Caja(Modo.NumerosDecimales, ",")))
        Assert.Equal("True LightCoral", Valida(Caja(Modo.NumerosDeciNeg, "-")))
        Assert.Equal("False White", Valida(Caja(Modo.NumerosDeciNeg, "-12,5")))
        ' Empty text passes in every mode tested, numeric or e-mail.
        Assert.Equal("False White", Valida(Caja(Modo.NumerosEnteros)))
        Assert.Equal("True LightCoral", Valida(Caja(Modo.Email, "ana@correo")))
        Assert.Equal("False White", Valida(Caja(Modo.Email, "ana@correo.es")))
        Assert.Equal("False White", Valida(Caja(Modo.Email)))
    End Sub

    ''' <summary>NIF, NIE and CIF of each group.</summary>
    <Fact>
    Public Sub DocumentosNifNieCif()
        Using v As New ClsValidaCifNifNie
            ' An empty string means the document is valid; otherwise the value is the exact
            ' message expected.
            Dim casos As New Dictionary(Of String, String) From {
                {"12345678Z", ""}, {"12345678A", "NIF inválido"},
                {"X1234567L", ""}, {"Y1234567X", ""}, {"Z1234567R", ""}, {"Y1234567L", "NIE inválido"},
                {"A58818501", ""}, {"A5881850A", "CIF inválido"}, {"H58818502", "CIF inválido"},
                {"P1234567D", ""}, {"P12345674", "CIF inválido"},
                {"G12345674", ""}, {"G1234567D", ""}, {"G12345675", "CIF inválido"},
                {"12345678z", "Formato inválido"}, {"1234567Z", "Formato inválido"}, {"I1234567D", "Formato inválido"}}
            For Each caso In casos
                ' Passing the key as the message makes a failing assertion name the document that
                ' broke.
                Assert.True(caso.Value = v.FuncValidarNIFCIFNIE(caso.Key), caso.Key)
            Next
        End Using
    End Sub

    ''' <summary>The keyed database opens only with the key; DescifrarBase gives back a plain copy.</summary>
    <Fact>
    Public Sub BaseCifrada()
        NuevaBase()
        Assert.Equal(3L, Sql("select count(*) from Anexo"))
        Dim base As String = Path.Combine(Application.StartupPath, "Subastas.db")
        ' Opened without the key, the file still opens but the first query throws; Pooling=False
        ' keeps this connection from being reused.
        Using con As New SqliteConnection("Data Source=" & base & ";Pooling=False")
            con.Open()
            Dim cmd As SqliteCommand = con.CreateCommand()
            cmd.CommandText = "select count(*) from Anexo"
            Assert.Throws(Of SqliteException)(Sub() cmd.ExecuteScalar())
        End Using
        Dim plana As String = Path.Combine(Application.StartupPath, "copia.db")
        ' Removes a copy left by an earlier run before DescifrarBase writes a new one.
        File.Delete(plana)
        ClsProtegerBase.DescifrarBase(base, plana)
        SqliteConnection.ClearAllPools()
        Using con As New SqliteConnection("Data Source=" & plana)
            con.Open()
            Dim cmd As SqliteCommand = con.CreateCommand()
            cmd.CommandText = "select group_concat(NumProp) from Anexo"
            Assert.Equal("101,102,103", cmd.ExecuteScalar())
        End Using
        SqliteConnection.ClearAllPools()
        File.Delete(plana)
        ' Cifrarclave gives a fixed result for a fixed input, checked here with a non-ASCII
        ' character.
        Assert.Equal("w7FhYmM=", ClsProtegerBase.Cifrarclave("ñabc"))
    End Sub

    ''' <summary>Buttons and grids directly on a form get the orange style; one in a group box keeps its own.</summary>
    <Fact>
    Public Sub EstiloDeLosFormularios()
        Using frm As New FrmFormBase
            Dim directo As New Button, rejilla As New DataGridView, dentro As New Button, grupo As New GroupBox
            grupo.Controls.Add(dentro)
            frm.Controls.AddRange({directo, rejilla, grupo})
            ' The style is asserted only after Show.
            frm.Show()
            Assert.Equal(Color.FromArgb(255, 242, 224), frm.BackColor)
            Assert.Equal(Color.FromArgb(230, 115, 0), directo.BackColor)
            Assert.Equal(FlatStyle.Flat, directo.FlatStyle)
            Assert.Equal(Color.Orange, rejilla.ColumnHeadersDefaultCellStyle.BackColor)
            Assert.Equal(DataGridViewSelectionMode.FullRowSelect, rejilla.SelectionMode)
            ' The button inside the GroupBox is not a direct child of the form, so it keeps its
            ' default colour and standard flat style.
            Assert.NotEqual(Color.FromArgb(230, 115, 0), dentro.BackColor)
            Assert.Equal(FlatStyle.Standard, dentro.FlatStyle)
            frm.Close()
        End Using
    End Sub
End Class
