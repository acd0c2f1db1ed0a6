''' <summary>
''' Derived forms get a light background and, on load, a shared orange style on their buttons and
''' grids.
''' </summary>
Public Class FrmFormBase
    Inherits Form

    ''' <summary>
    ''' This is the same tone as the grid row background, so grids blend with the form.
    ''' </summary>
    Public Sub New()
        ' Inicializar el color del formulario
        Me.BackColor = Color.FromArgb(255, 242, 224)
    End Sub

    ' Se puede sobrescribir el evento de carga para asegurarse de aplicar el estilo
    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The base call raises Load first, so controls added by Load handlers are styled too.
        MyBase.OnLoad(e)

        ' Aplicar estilos a los botones y DataGridView al cargar el formulario
        AplicarEstiloDataGridView(Me)
    End Sub

    ''' <summary>
    ''' Only the form's direct children are walked, so buttons or grids inside panels or group boxes
    ''' keep their own style. Colors and fonts set in the designer on direct children are
    ''' overwritten.
    ''' </summary>
    Private Sub AplicarEstiloDataGridView(formulario As Form)
        For Each ctl As Control In formulario.Controls
            If TypeOf ctl Is Button Then
                Dim btn As Button = DirectCast(ctl, Button)
                btn.BackColor = Color.FromArgb(230, 115, 0)
                btn.ForeColor = Color.White
                btn.FlatStyle = FlatStyle.Flat
                btn.FlatAppearance.BorderSize = 0
                btn.Font = New Font("Segoe UI", 12, FontStyle.Bold)
            ElseIf TypeOf ctl Is DataGridView Then
                Dim dgv As DataGridView = DirectCast(ctl, DataGridView)
                ' Without this, the header colors set below are ignored under visual styles.
                dgv.EnableHeadersVisualStyles = False

                ' Estilos de los encabezados cuando son seleccionados
                dgv.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.Orange ' Color al seleccionar
                dgv.ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.White

                ' Asegurar que se seleccione toda la fila
                dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect

                ' Estilos de celdas seleccionadas individualmente
                dgv.DefaultCellStyle.SelectionBackColor = Color.FromArgb(255, 200, 120) ' Color al seleccionar una celda
                dgv.DefaultCellStyle.SelectionForeColor = Color.FromArgb(90, 45, 0) ' Color del texto al seleccionar una celda

                ' Estilos de encabezados
                dgv.ColumnHeadersDefaultCellStyle.BackColor = Color.Orange
                dgv.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
                dgv.ColumnHeadersDefaultCellStyle.Font = New Font("Segoe UI", 12, FontStyle.Bold)

                ' Estilos de las filas
                dgv.DefaultCellStyle.BackColor = Color.FromArgb(255, 242, 224) ' Fondo claro
                dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(255, 229, 180) ' Fondo alternado
                dgv.DefaultCellStyle.ForeColor = Color.FromArgb(51, 51, 51) ' Texto oscuro
                dgv.DefaultCellStyle.Font = New Font("Segoe UI", 10)

                ' Establecer color de las líneas de la rejilla
                dgv.GridColor = Color.Orange

                ' Personalizar el estilo general del DataGridView
                dgv.BorderStyle = BorderStyle.None
            End If
        Next
    End Sub
End Class
