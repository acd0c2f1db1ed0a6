' Edits one bidder entry for an offer. The Añadir button checks the required fields and the
' percentage range, then runs control validation. It then either adds a new row to FrmOferta.Tabla
' or overwrites the row selected in FrmOferta.DtgLicitadores, and closes the form.
' p_lngNumLicitador chooses between adding and editing. Document-number checking runs in TxtDni's
' Validating handler, which ValidateChildren triggers.
Imports System.ComponentModel
Public Class FrmLicitador
    ''' <summary>
    ''' Zero means a new bidder row is added; any other value makes the form overwrite the grid's
    ''' current row.
    ''' </summary>
    Public p_lngNumLicitador As Long
    ''' <summary>
    ''' Offer code written to the CodOferta column of newly added rows only; edits leave that column
    ''' as it was.
    ''' </summary>
    Public p_lngCodOferta As Long
    Private Sub TxtDni_Validating(sender As Object, e As CancelEventArgs) Handles TxtDni.Validating
        ' Only document type 1 is checked by ClsValidaCifNifNie; empty text or any other type
        ' clears an earlier error.
        If TxtDni.Text <> "" And CmbTipo.SelectedValue = "1" Then
            Using Cl_Nif As New ClsValidaCifNifNie
                'Validar Nif/Cif/Nie
                Dim strValid As String
                strValid = Cl_Nif.FuncValidarNIFCIFNIE(TxtDni.Text)
                ' A non-empty return is the error message; cancelling makes ValidateChildren
                ' return False, so nothing is saved.
                If strValid <> "" Then
                    ErrorProvider1.SetError(TxtDni, strValid)
                    e.Cancel = True
                    'Error y liberar memoria en el Using
                    Exit Sub
                Else
                    ErrorProvider1.SetError(TxtDni, "")
                End If
            End Using
        Else
            ErrorProvider1.SetError(TxtDni, "")
        End If
    End Sub
    Private Sub FrmLicitador_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = False
        Me.Dispose()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
    Private Sub BtnAñadir_Click(sender As Object, e As EventArgs) Handles BtnAñadir.Click
        Try
            If CmbTipo.Text = "" OrElse TxtDni.Text = "" OrElse TxtNombre.Text = "" OrElse TxtPorcentaje.Text = "" Then
                MsgBox("Es obligatorio rellenar Tipo de documento, Nº de documento, nombre y porcentaje",
                              MsgBoxStyle.Critical,
                              "Faltan datos")
                Exit Sub
            End If

            ' CDec throws on non-numeric text, which ends in the Catch below; exactly 0 and
            ' anything above 100 are rejected, so 100 and 0.5 both pass.
            If CDec(TxtPorcentaje.Text) = 0 OrElse CDec(TxtPorcentaje.Text) > 100 Then
                MsgBox("El porcentaje tiene que ser entre 0 y 100",
                              MsgBoxStyle.Critical,
                              "Porcentaje erroneo")
                Exit Sub
            End If

            ' Raises Validating on the child controls, including TxtDni's handler; saving
            ' continues only when none of them cancelled.
            If ValidateChildren() Then

                If p_lngNumLicitador = 0 Then
                    Dim Fila As DataRow
                    Fila = FrmOferta.Tabla.NewRow
                    Fila.Item("CodOferta") = p_lngCodOferta
                    Fila.Item("Codtipo") = CmbTipo.SelectedValue
                    Fila.Item("Dni") = TxtDni.Text
                    Fila.Item("Nombre") = TxtNombre.Text
                    Fila.Item("Porcentaje") = TxtPorcentaje.Text
                    FrmOferta.Tabla.Rows.Add(Fila)

                Else
                    Dim CurrentRow As DataRow
                    ' Edits go to the row behind the grid's selected line, in place and without
                    ' adding a row, so that selection must still be the bidder being edited.
                    CurrentRow = DirectCast(FrmOferta.DtgLicitadores.CurrentRow.DataBoundItem, DataRowView).Row
                    CurrentRow.Item("Codtipo") = CmbTipo.SelectedValue
                    CurrentRow.Item("Dni") = TxtDni.Text
                    CurrentRow.Item("Nombre") = TxtNombre.Text
                    CurrentRow.Item("Porcentaje") = TxtPorcentaje.Text
                End If
                Me.Close()
            End If


        Catch ex As Exception
            ' Any exception, such as a non-numeric percentage in CDec, is shown and the form stays
            ' open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al grabar")
        End Try
    End Sub

End Class
