<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdmLicitador
    Inherits FrmFormBase

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(AdmLicitador))
        BtnSalir = New Button()
        BtnEliminar = New Button()
        BtnEditar = New Button()
        BtnNuevo = New Button()
        DtgLicitador = New DataGridView()
        CodLicitador = New DataGridViewTextBoxColumn()
        CodTipo = New DataGridViewTextBoxColumn()
        Tipo = New DataGridViewTextBoxColumn()
        Nif = New DataGridViewTextBoxColumn()
        Nombre = New DataGridViewTextBoxColumn()
        CType(DtgLicitador, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' BtnSalir
        ' 
        BtnSalir.CausesValidation = False
        BtnSalir.Image = My.Resources.Resources.salir_32
        BtnSalir.Location = New Point(1045, 17)
        BtnSalir.Margin = New Padding(3, 4, 3, 4)
        BtnSalir.Name = "BtnSalir"
        BtnSalir.Size = New Size(146, 75)
        BtnSalir.TabIndex = 10
        BtnSalir.Text = "Salir(ESC)"
        BtnSalir.TextImageRelation = TextImageRelation.ImageAboveText
        BtnSalir.UseVisualStyleBackColor = True
        ' 
        ' BtnEliminar
        ' 
        BtnEliminar.CausesValidation = False
        BtnEliminar.Image = My.Resources.Resources.borrar_registro_32
        BtnEliminar.ImageAlign = ContentAlignment.TopCenter
        BtnEliminar.Location = New Point(895, 17)
        BtnEliminar.Margin = New Padding(3, 4, 3, 4)
        BtnEliminar.Name = "BtnEliminar"
        BtnEliminar.Size = New Size(146, 75)
        BtnEliminar.TabIndex = 9
        BtnEliminar.Text = "Eliminar"
        BtnEliminar.TextImageRelation = TextImageRelation.ImageAboveText
        BtnEliminar.UseVisualStyleBackColor = True
        ' 
        ' BtnEditar
        ' 
        BtnEditar.CausesValidation = False
        BtnEditar.Image = My.Resources.Resources.editar_registro_32
        BtnEditar.ImageAlign = ContentAlignment.TopCenter
        BtnEditar.Location = New Point(745, 17)
        BtnEditar.Margin = New Padding(3, 4, 3, 4)
        BtnEditar.Name = "BtnEditar"
        BtnEditar.Size = New Size(146, 75)
        BtnEditar.TabIndex = 8
        BtnEditar.Text = "Editar"
        BtnEditar.TextImageRelation = TextImageRelation.ImageAboveText
        BtnEditar.UseVisualStyleBackColor = True
        ' 
        ' BtnNuevo
        ' 
        BtnNuevo.CausesValidation = False
        BtnNuevo.Image = My.Resources.Resources.nuevo_registro_32
        BtnNuevo.ImageAlign = ContentAlignment.TopCenter
        BtnNuevo.Location = New Point(595, 17)
        BtnNuevo.Margin = New Padding(3, 4, 3, 4)
        BtnNuevo.Name = "BtnNuevo"
        BtnNuevo.Size = New Size(146, 75)
        BtnNuevo.TabIndex = 7
        BtnNuevo.Text = "Nuevo"
        BtnNuevo.TextImageRelation = TextImageRelation.ImageAboveText
        BtnNuevo.UseVisualStyleBackColor = True
        ' 
        ' DtgLicitador
        ' 
        DtgLicitador.AllowUserToAddRows = False
        DtgLicitador.AllowUserToDeleteRows = False
        DtgLicitador.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DtgLicitador.Columns.AddRange(New DataGridViewColumn() {CodLicitador, CodTipo, Tipo, Nif, Nombre})
        DtgLicitador.Location = New Point(12, 98)
        DtgLicitador.MultiSelect = False
        DtgLicitador.Name = "DtgLicitador"
        DtgLicitador.ReadOnly = True
        DtgLicitador.RowHeadersVisible = False
        DtgLicitador.RowHeadersWidth = 51
        DtgLicitador.Size = New Size(1179, 505)
        DtgLicitador.TabIndex = 11
        ' 
        ' CodLicitador
        ' 
        CodLicitador.HeaderText = "CodLicitador"
        CodLicitador.MinimumWidth = 6
        CodLicitador.Name = "CodLicitador"
        CodLicitador.ReadOnly = True
        CodLicitador.Visible = False
        ' 
        ' CodTipo
        ' 
        CodTipo.HeaderText = "CodTipo"
        CodTipo.MinimumWidth = 6
        CodTipo.Name = "CodTipo"
        CodTipo.ReadOnly = True
        CodTipo.Visible = False
        ' 
        ' Tipo
        ' 
        Tipo.HeaderText = "Tipo Documento"
        Tipo.MinimumWidth = 6
        Tipo.Name = "Tipo"
        Tipo.ReadOnly = True
        ' 
        ' Nif
        ' 
        Nif.HeaderText = "Nº Documento"
        Nif.MinimumWidth = 6
        Nif.Name = "Nif"
        Nif.ReadOnly = True
        ' 
        ' Nombre
        ' 
        Nombre.HeaderText = "Nombre"
        Nombre.MinimumWidth = 6
        Nombre.Name = "Nombre"
        Nombre.ReadOnly = True
        ' 
        ' AdmLicitador
        ' 
        AutoScaleDimensions = New SizeF(9F, 21F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1203, 616)
        Controls.Add(DtgLicitador)
        Controls.Add(BtnSalir)
        Controls.Add(BtnEliminar)
        Controls.Add(BtnEditar)
        Controls.Add(BtnNuevo)
        Font = New Font("Segoe UI", 11F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(3, 4, 3, 4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "AdmLicitador"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Gestion de Oferta"
        CType(DtgLicitador, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents BtnSalir As Button
    Friend WithEvents BtnEliminar As Button
    Friend WithEvents BtnEditar As Button
    Friend WithEvents BtnNuevo As Button
    Friend WithEvents DtgLicitador As DataGridView
    Friend WithEvents CodLicitador As DataGridViewTextBoxColumn
    Friend WithEvents CodTipo As DataGridViewTextBoxColumn
    Friend WithEvents Tipo As DataGridViewTextBoxColumn
    Friend WithEvents Nif As DataGridViewTextBoxColumn
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
End Class
