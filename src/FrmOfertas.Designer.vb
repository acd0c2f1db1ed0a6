<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmOfertas
    Inherits FrmFormBase

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOfertas))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.DtgOfertas = New System.Windows.Forms.DataGridView()
        Me.tlsBarra = New System.Windows.Forms.ToolStrip()
        Me.TlbNuevo = New System.Windows.Forms.ToolStripButton()
        Me.TlbEditar = New System.Windows.Forms.ToolStripButton()
        Me.TlbBorrar = New System.Windows.Forms.ToolStripButton()
        Me.BtnCifrar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TxtDni = New System.Windows.Forms.TextBox()
        Me.LblDni = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GrpRepresentante = New System.Windows.Forms.GroupBox()
        Me.CmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtNombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblSubasta = New System.Windows.Forms.Label()
        Me.ClmCodOferta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmNumPropiedad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmProvincia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmMunicipio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmTitulo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmGarantia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmNumSubasta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmLicitadores = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmPorcen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmPdfGarantia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmPdfPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmpdfDeclaracion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmImgGarantia = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ClmImgPago = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ClmImgDeclaracion = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DtgOfertas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsBarra.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpRepresentante.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnSalir
        '
        Me.BtnSalir.Image = My.Resources.Resources.salir_32
        Me.BtnSalir.Location = New System.Drawing.Point(1238, 637)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(116, 55)
        Me.BtnSalir.TabIndex = 7
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.BtnSalir.UseVisualStyleBackColor = True
        '
        'DtgOfertas
        '
        Me.DtgOfertas.AllowUserToAddRows = False
        Me.DtgOfertas.AllowUserToDeleteRows = False
        Me.DtgOfertas.AllowUserToResizeRows = False
        Me.DtgOfertas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DtgOfertas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DtgOfertas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ClmCodOferta, Me.ClmNumPropiedad, Me.ClmProvincia, Me.ClmMunicipio, Me.ClmTitulo, Me.ClmGarantia, Me.ClmNumSubasta, Me.ClmImporte, Me.clmLicitadores, Me.ClmPorcen, Me.ClmPdfGarantia, Me.ClmPdfPago, Me.ClmpdfDeclaracion, Me.ClmImgGarantia, Me.ClmImgPago, Me.ClmImgDeclaracion})
        Me.DtgOfertas.Location = New System.Drawing.Point(12, 200)
        Me.DtgOfertas.MultiSelect = False
        Me.DtgOfertas.Name = "DtgOfertas"
        Me.DtgOfertas.ReadOnly = True
        Me.DtgOfertas.RowHeadersVisible = False
        Me.DtgOfertas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DtgOfertas.Size = New System.Drawing.Size(1328, 431)
        Me.DtgOfertas.TabIndex = 4
        '
        'tlsBarra
        '
        Me.tlsBarra.Dock = System.Windows.Forms.DockStyle.None
        Me.tlsBarra.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlbNuevo, Me.TlbEditar, Me.TlbBorrar})
        Me.tlsBarra.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tlsBarra.Location = New System.Drawing.Point(1343, 200)
        Me.tlsBarra.Name = "tlsBarra"
        Me.tlsBarra.Size = New System.Drawing.Size(24, 80)
        Me.tlsBarra.TabIndex = 5
        Me.tlsBarra.Text = "ToolStrip1"
        '
        'TlbNuevo
        '
        Me.TlbNuevo.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TlbNuevo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlbNuevo.ForeColor = System.Drawing.Color.White
        Me.TlbNuevo.Image = My.Resources.Resources.nuevo_registro_32
        Me.TlbNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlbNuevo.Name = "TlbNuevo"
        Me.TlbNuevo.Size = New System.Drawing.Size(22, 20)
        Me.TlbNuevo.Text = "Nueva Oferta"
        '
        'TlbEditar
        '
        Me.TlbEditar.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TlbEditar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlbEditar.ForeColor = System.Drawing.Color.White
        Me.TlbEditar.Image = My.Resources.Resources.editar_registro_32
        Me.TlbEditar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlbEditar.Name = "TlbEditar"
        Me.TlbEditar.Size = New System.Drawing.Size(22, 20)
        Me.TlbEditar.Text = "Editar oferta"
        '
        'TlbBorrar
        '
        Me.TlbBorrar.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TlbBorrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlbBorrar.ForeColor = System.Drawing.Color.White
        Me.TlbBorrar.Image = My.Resources.Resources.borrar_registro_32
        Me.TlbBorrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlbBorrar.Name = "TlbBorrar"
        Me.TlbBorrar.Size = New System.Drawing.Size(22, 20)
        Me.TlbBorrar.Text = "Borrar Oferta"
        '
        'BtnCifrar
        '
        Me.BtnCifrar.Image = My.Resources.Resources.cifrado
        Me.BtnCifrar.Location = New System.Drawing.Point(1069, 637)
        Me.BtnCifrar.Name = "BtnCifrar"
        Me.BtnCifrar.Size = New System.Drawing.Size(163, 55)
        Me.BtnCifrar.TabIndex = 6
        Me.BtnCifrar.Text = "Cifrar Ofertas"
        Me.BtnCifrar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.BtnCifrar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(1132, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(246, 75)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "MINETRO"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(251, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'TxtDni
        '
        Me.TxtDni.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDni.Location = New System.Drawing.Point(462, 28)
        Me.TxtDni.MaxLength = 20
        Me.TxtDni.Name = "TxtDni"
        Me.TxtDni.Size = New System.Drawing.Size(248, 29)
        Me.TxtDni.TabIndex = 3
        '
        'LblDni
        '
        Me.LblDni.AutoSize = True
        Me.LblDni.Location = New System.Drawing.Point(339, 31)
        Me.LblDni.Name = "LblDni"
        Me.LblDni.Size = New System.Drawing.Size(117, 21)
        Me.LblDni.TabIndex = 2
        Me.LblDni.Text = "Nº Documento:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GrpRepresentante
        '
        Me.GrpRepresentante.Controls.Add(Me.CmbTipo)
        Me.GrpRepresentante.Controls.Add(Me.Label4)
        Me.GrpRepresentante.Controls.Add(Me.TxtNombre)
        Me.GrpRepresentante.Controls.Add(Me.Label2)
        Me.GrpRepresentante.Controls.Add(Me.TxtDni)
        Me.GrpRepresentante.Controls.Add(Me.LblDni)
        Me.GrpRepresentante.Location = New System.Drawing.Point(12, 82)
        Me.GrpRepresentante.Name = "GrpRepresentante"
        Me.GrpRepresentante.Size = New System.Drawing.Size(1342, 112)
        Me.GrpRepresentante.TabIndex = 3
        Me.GrpRepresentante.TabStop = False
        Me.GrpRepresentante.Text = "Solicitante o representante"
        '
        'CmbTipo
        '
        Me.CmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipo.FormattingEnabled = True
        Me.CmbTipo.Location = New System.Drawing.Point(140, 31)
        Me.CmbTipo.Name = "CmbTipo"
        Me.CmbTipo.Size = New System.Drawing.Size(183, 29)
        Me.CmbTipo.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 21)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Tipo Documento:"
        '
        'TxtNombre
        '
        Me.TxtNombre.Location = New System.Drawing.Point(83, 69)
        Me.TxtNombre.MaxLength = 85
        Me.TxtNombre.Name = "TxtNombre"
        Me.TxtNombre.Size = New System.Drawing.Size(647, 29)
        Me.TxtNombre.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 21)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nombre:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(557, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 32)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Subasta:"
        '
        'LblSubasta
        '
        Me.LblSubasta.AutoSize = True
        Me.LblSubasta.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.LblSubasta.ForeColor = System.Drawing.Color.Black
        Me.LblSubasta.Location = New System.Drawing.Point(677, 27)
        Me.LblSubasta.Name = "LblSubasta"
        Me.LblSubasta.Size = New System.Drawing.Size(56, 32)
        Me.LblSubasta.TabIndex = 1
        Me.LblSubasta.Text = "000"
        '
        'ClmCodOferta
        '
        Me.ClmCodOferta.DataPropertyName = "CodOferta"
        Me.ClmCodOferta.HeaderText = "CodOferta"
        Me.ClmCodOferta.Name = "ClmCodOferta"
        Me.ClmCodOferta.ReadOnly = True
        Me.ClmCodOferta.Visible = False
        '
        'ClmNumPropiedad
        '
        Me.ClmNumPropiedad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmNumPropiedad.DataPropertyName = "NumProp"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ClmNumPropiedad.DefaultCellStyle = DataGridViewCellStyle1
        Me.ClmNumPropiedad.HeaderText = "Num"
        Me.ClmNumPropiedad.Name = "ClmNumPropiedad"
        Me.ClmNumPropiedad.ReadOnly = True
        Me.ClmNumPropiedad.Width = 70
        '
        'ClmProvincia
        '
        Me.ClmProvincia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmProvincia.DataPropertyName = "Provincia"
        Me.ClmProvincia.HeaderText = "Provincia"
        Me.ClmProvincia.Name = "ClmProvincia"
        Me.ClmProvincia.ReadOnly = True
        Me.ClmProvincia.Width = 99
        '
        'ClmMunicipio
        '
        Me.ClmMunicipio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmMunicipio.DataPropertyName = "municipio"
        Me.ClmMunicipio.HeaderText = "Municipio"
        Me.ClmMunicipio.Name = "ClmMunicipio"
        Me.ClmMunicipio.ReadOnly = True
        Me.ClmMunicipio.Width = 104
        '
        'ClmTitulo
        '
        Me.ClmTitulo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ClmTitulo.DataPropertyName = "Titulo"
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClmTitulo.DefaultCellStyle = DataGridViewCellStyle2
        Me.ClmTitulo.HeaderText = "Titulo"
        Me.ClmTitulo.Name = "ClmTitulo"
        Me.ClmTitulo.ReadOnly = True
        '
        'ClmGarantia
        '
        Me.ClmGarantia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmGarantia.DataPropertyName = "Garantia"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        Me.ClmGarantia.DefaultCellStyle = DataGridViewCellStyle3
        Me.ClmGarantia.HeaderText = "Garantia"
        Me.ClmGarantia.Name = "ClmGarantia"
        Me.ClmGarantia.ReadOnly = True
        Me.ClmGarantia.Width = 94
        '
        'ClmNumSubasta
        '
        Me.ClmNumSubasta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ClmNumSubasta.DataPropertyName = "NumSubasta"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ClmNumSubasta.DefaultCellStyle = DataGridViewCellStyle4
        Me.ClmNumSubasta.HeaderText = "NumSubasta"
        Me.ClmNumSubasta.Name = "ClmNumSubasta"
        Me.ClmNumSubasta.ReadOnly = True
        Me.ClmNumSubasta.Width = 125
        '
        'ClmImporte
        '
        Me.ClmImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmImporte.DataPropertyName = "Importe"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.ClmImporte.DefaultCellStyle = DataGridViewCellStyle5
        Me.ClmImporte.HeaderText = "Importe"
        Me.ClmImporte.Name = "ClmImporte"
        Me.ClmImporte.ReadOnly = True
        Me.ClmImporte.Width = 90
        '
        'clmLicitadores
        '
        Me.clmLicitadores.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.clmLicitadores.DataPropertyName = "Licitadores"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.clmLicitadores.DefaultCellStyle = DataGridViewCellStyle6
        Me.clmLicitadores.HeaderText = "Licitadores"
        Me.clmLicitadores.Name = "clmLicitadores"
        Me.clmLicitadores.ReadOnly = True
        Me.clmLicitadores.Width = 110
        '
        'ClmPorcen
        '
        Me.ClmPorcen.DataPropertyName = "Porcen"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ClmPorcen.DefaultCellStyle = DataGridViewCellStyle7
        Me.ClmPorcen.HeaderText = "Porcen"
        Me.ClmPorcen.Name = "ClmPorcen"
        Me.ClmPorcen.ReadOnly = True
        '
        'ClmPdfGarantia
        '
        Me.ClmPdfGarantia.DataPropertyName = "pdfgar"
        Me.ClmPdfGarantia.HeaderText = "PdfGarantia"
        Me.ClmPdfGarantia.Name = "ClmPdfGarantia"
        Me.ClmPdfGarantia.ReadOnly = True
        Me.ClmPdfGarantia.Visible = False
        '
        'ClmPdfPago
        '
        Me.ClmPdfPago.DataPropertyName = "pdfpago"
        Me.ClmPdfPago.HeaderText = "PdfPago"
        Me.ClmPdfPago.Name = "ClmPdfPago"
        Me.ClmPdfPago.ReadOnly = True
        Me.ClmPdfPago.Visible = False
        '
        'ClmpdfDeclaracion
        '
        Me.ClmpdfDeclaracion.DataPropertyName = "pdfDeclaracion"
        Me.ClmpdfDeclaracion.HeaderText = "pdfDeclaracion"
        Me.ClmpdfDeclaracion.Name = "ClmpdfDeclaracion"
        Me.ClmpdfDeclaracion.ReadOnly = True
        Me.ClmpdfDeclaracion.Visible = False
        '
        'ClmImgGarantia
        '
        Me.ClmImgGarantia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ClmImgGarantia.HeaderText = "Garan"
        Me.ClmImgGarantia.Name = "ClmImgGarantia"
        Me.ClmImgGarantia.ReadOnly = True
        Me.ClmImgGarantia.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClmImgGarantia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ClmImgGarantia.Width = 77
        '
        'ClmImgPago
        '
        Me.ClmImgPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ClmImgPago.HeaderText = "Pago"
        Me.ClmImgPago.Name = "ClmImgPago"
        Me.ClmImgPago.ReadOnly = True
        Me.ClmImgPago.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClmImgPago.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ClmImgPago.Width = 69
        '
        'ClmImgDeclaracion
        '
        Me.ClmImgDeclaracion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ClmImgDeclaracion.HeaderText = "Dec. Jurada"
        Me.ClmImgDeclaracion.Name = "ClmImgDeclaracion"
        Me.ClmImgDeclaracion.ReadOnly = True
        Me.ClmImgDeclaracion.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClmImgDeclaracion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ClmImgDeclaracion.Width = 114
        '
        'FrmOfertas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1384, 702)
        Me.Controls.Add(Me.LblSubasta)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GrpRepresentante)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnCifrar)
        Me.Controls.Add(Me.tlsBarra)
        Me.Controls.Add(Me.DtgOfertas)
        Me.Controls.Add(Me.BtnSalir)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOfertas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ofertas"
        CType(Me.DtgOfertas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsBarra.ResumeLayout(False)
        Me.tlsBarra.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpRepresentante.ResumeLayout(False)
        Me.GrpRepresentante.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSalir As Button
    Friend WithEvents DtgOfertas As DataGridView
    Friend WithEvents tlsBarra As ToolStrip
    Friend WithEvents TlbNuevo As ToolStripButton
    Friend WithEvents TlbEditar As ToolStripButton
    Friend WithEvents TlbBorrar As ToolStripButton
    Friend WithEvents BtnCifrar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TxtDni As TextBox
    Friend WithEvents LblDni As Label
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents GrpRepresentante As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TxtNombre As TextBox
    Friend WithEvents LblSubasta As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CmbTipo As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ClmCodOferta As DataGridViewTextBoxColumn
    Friend WithEvents ClmNumPropiedad As DataGridViewTextBoxColumn
    Friend WithEvents ClmProvincia As DataGridViewTextBoxColumn
    Friend WithEvents ClmMunicipio As DataGridViewTextBoxColumn
    Friend WithEvents ClmTitulo As DataGridViewTextBoxColumn
    Friend WithEvents ClmGarantia As DataGridViewTextBoxColumn
    Friend WithEvents ClmNumSubasta As DataGridViewTextBoxColumn
    Friend WithEvents ClmImporte As DataGridViewTextBoxColumn
    Friend WithEvents clmLicitadores As DataGridViewTextBoxColumn
    Friend WithEvents ClmPorcen As DataGridViewTextBoxColumn
    Friend WithEvents ClmPdfGarantia As DataGridViewTextBoxColumn
    Friend WithEvents ClmPdfPago As DataGridViewTextBoxColumn
    Friend WithEvents ClmpdfDeclaracion As DataGridViewTextBoxColumn
    Friend WithEvents ClmImgGarantia As DataGridViewButtonColumn
    Friend WithEvents ClmImgPago As DataGridViewButtonColumn
    Friend WithEvents ClmImgDeclaracion As DataGridViewButtonColumn
End Class
