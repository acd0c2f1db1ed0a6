' Shows the rows of the Anexo table, ordered by NumProp, in a grid and lets the user pick one by
' double-clicking. Load reads the query once into a DataTable that becomes the grid's data source.
' The double-click handler copies the current row's cells, looked up by grid column name, into the
' text boxes of the default FrmOferta instance. It adds each auction number that has an amount to
' that form's CmbNumSubasta, then closes this form.
Imports Microsoft.Data.Sqlite

Public Class FrmViviendas

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub FrmViviendas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Every way of closing passes through here, including the Salir button and the deferred
        ' Close after a double-click.
        Me.Dispose()

    End Sub

    Private Sub FrmViviendas_Load(sender As Object, e As EventArgs) Handles Me.Load

        Using dt As New DataTable
            '
            ' Obtenemos los datos de la consulta
            '
            Using conn As SqliteConnection = ClsOperBBDD.ObtenerConexion()
                Dim consulta As String = "select * from Anexo order by NumProp"
                Using cmd As New SqliteCommand With
                        {
                            .CommandType = CommandType.Text,
                            .CommandText = consulta,
                            .Connection = conn
                        }
                    Using oDR As SqliteDataReader = cmd.ExecuteReader
                        ' Rellenamos el datatable
                        dt.Load(oDR)
                        oDR.Close()
                    End Using

                End Using
                conn.Close()

            End Using
            ' Definimos el origen de datos
            DtgViviendas.AutoGenerateColumns = False
            ' With automatic columns turned off, only the columns already defined on the grid are
            ' shown, and none are created from the table's columns.
            DtgViviendas.DataSource = dt

        End Using

    End Sub

    Private Sub DtgViviendas_DoubleClick(sender As Object, e As EventArgs) Handles DtgViviendas.DoubleClick

        ' CurrentRow is Nothing when the grid has no rows or no row is selected.
        If Me.DtgViviendas.CurrentRow Is Nothing Then Exit Sub

        With FrmOferta
            ' A DBNull cell gives an empty string here.
            .TxtNumPropiedad.Text = Me.DtgViviendas.CurrentRow.Cells("ClmNumPropiedad").Value.ToString()
            .TxtProvincia.Text = Me.DtgViviendas.CurrentRow.Cells("ClmProvincia").Value.ToString()
            .TxtMunicipio.Text = Me.DtgViviendas.CurrentRow.Cells("ClmMunicipio").Value.ToString()
            .TxtTitulo.Text = Me.DtgViviendas.CurrentRow.Cells("ClmTitulo").Value.ToString()
            Dim valorCelda As Object
            valorCelda = Me.DtgViviendas.CurrentRow.Cells("ClmGarantia").Value
            ' N2 uses the current culture, so 125000 becomes "125,000.00" under en-US; empty or
            ' DBNull cells leave the box blank.
            If valorCelda IsNot Nothing AndAlso Not IsDBNull(valorCelda) Then
                .TxtGarantia.Text = Convert.ToDecimal(valorCelda).ToString("N2")
            Else
                .TxtGarantia.Text = ""
            End If
            valorCelda = Me.DtgViviendas.CurrentRow.Cells("ClmSubasta1").Value
            If valorCelda IsNot Nothing AndAlso Not IsDBNull(valorCelda) Then
                .TxtSubasta1.Text = Convert.ToDecimal(valorCelda).ToString("N2")
                ' Only auctions with an amount become choices, so amounts in Subasta1 and Subasta3
                ' alone add the items "1" and "3".
                .CmbNumSubasta.Items.Add("1")
            Else
                .TxtSubasta1.Text = ""
            End If
            valorCelda = Me.DtgViviendas.CurrentRow.Cells("ClmSubasta2").Value
            If valorCelda IsNot Nothing AndAlso Not IsDBNull(valorCelda) Then
                .TxtSubasta2.Text = Convert.ToDecimal(valorCelda).ToString("N2")
                .CmbNumSubasta.Items.Add("2")
            Else
                .TxtSubasta2.Text = ""
            End If
            valorCelda = Me.DtgViviendas.CurrentRow.Cells("ClmSubasta3").Value
            If valorCelda IsNot Nothing AndAlso Not IsDBNull(valorCelda) Then
                .TxtSubasta3.Text = Convert.ToDecimal(valorCelda).ToString("N2")
                .CmbNumSubasta.Items.Add("3")
            Else
                .TxtSubasta3.Text = ""
            End If
            valorCelda = Me.DtgViviendas.CurrentRow.Cells("ClmSubasta4").Value
            If valorCelda IsNot Nothing AndAlso Not IsDBNull(valorCelda) Then
                .TxtSubasta4.Text = Convert.ToDecimal(valorCelda).ToString("N2")
                .CmbNumSubasta.Items.Add("4")
            Else
                .TxtSubasta4.Text = ""
            End If

        End With
        ' Closed once the double-click is over: the grid still uses its window after raising it.
        BeginInvoke(New MethodInvoker(AddressOf Close))

    End Sub


End Class
