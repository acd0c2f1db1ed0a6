<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmOferta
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOferta))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        LblNumPropiedad = New Label()
        LblProvincia = New Label()
        LblMunicipio = New Label()
        LblTitulo = New Label()
        LblGarantia = New Label()
        LblSubasta1 = New Label()
        LblSubasta2 = New Label()
        LblSubasta3 = New Label()
        LblSubasta4 = New Label()
        GrpPropiedad = New GroupBox()
        BtnBuscar = New Button()
        TxtSubasta4 = New TextBox()
        TxtSubasta3 = New TextBox()
        TxtSubasta2 = New TextBox()
        TxtSubasta1 = New TextBox()
        TxtGarantia = New TextBox()
        TxtTitulo = New TextBox()
        TxtMunicipio = New TextBox()
        TxtProvincia = New TextBox()
        TxtNumPropiedad = New TextBox()
        LblNumsubasta = New Label()
        CmbNumSubasta = New ComboBox()
        LblImporte = New Label()
        TxtImporte = New ClsTextboxNumeric()
        LblPdfGarantia = New Label()
        BtnPdfGaran = New Button()
        BtnExplorargaran = New Button()
        BtnBorrarGaran = New Button()
        BtnBorrarpago = New Button()
        BtnExplorarpago = New Button()
        BtnPdfPago = New Button()
        LblPdfPago = New Label()
        BtnSalir = New Button()
        BtnGrabar = New Button()
        ErrorProvider1 = New ErrorProvider(components)
        PictureBox1 = New PictureBox()
        Label1 = New Label()
        GrpAnexos = New GroupBox()
        BtnBorrarDeclaracion = New Button()
        BtnPdfDeclaracion = New Button()
        BtnExplorarDeclaracion = New Button()
        Label3 = New Label()
        DtgLicitadores = New DataGridView()
        ClmNumLicitador = New DataGridViewTextBoxColumn()
        ClmCodTipo = New DataGridViewTextBoxColumn()
        ClmCodOferta = New DataGridViewTextBoxColumn()
        ClmDni = New DataGridViewTextBoxColumn()
        ClmNombre = New DataGridViewTextBoxColumn()
        ClmPorcentaje = New DataGridViewTextBoxColumn()
        tlsBarra = New ToolStrip()
        TlbNuevo = New ToolStripButton()
        TlbEditar = New ToolStripButton()
        TlbBorrar = New ToolStripButton()
        Label2 = New Label()
        GrpPropiedad.SuspendLayout()
        CType(ErrorProvider1, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        GrpAnexos.SuspendLayout()
        CType(DtgLicitadores, ComponentModel.ISupportInitialize).BeginInit()
        tlsBarra.SuspendLayout()
        SuspendLayout()
        ' 
        ' LblNumPropiedad
        ' 
        LblNumPropiedad.AutoSize = True
        LblNumPropiedad.Location = New Point(127, 42)
        LblNumPropiedad.Name = "LblNumPropiedad"
        LblNumPropiedad.Size = New Size(128, 21)
        LblNumPropiedad.TabIndex = 0
        LblNumPropiedad.Text = "Nº de propiedad:"
        ' 
        ' LblProvincia
        ' 
        LblProvincia.AutoSize = True
        LblProvincia.Location = New Point(341, 42)
        LblProvincia.Name = "LblProvincia"
        LblProvincia.Size = New Size(77, 21)
        LblProvincia.TabIndex = 2
        LblProvincia.Text = "Provincia:"
        ' 
        ' LblMunicipio
        ' 
        LblMunicipio.AutoSize = True
        LblMunicipio.Location = New Point(723, 42)
        LblMunicipio.Name = "LblMunicipio"
        LblMunicipio.Size = New Size(82, 21)
        LblMunicipio.TabIndex = 4
        LblMunicipio.Text = "Municipio:"
        ' 
        ' LblTitulo
        ' 
        LblTitulo.AutoSize = True
        LblTitulo.Location = New Point(21, 90)
        LblTitulo.Name = "LblTitulo"
        LblTitulo.Size = New Size(52, 21)
        LblTitulo.TabIndex = 6
        LblTitulo.Text = "Titulo:"
        ' 
        ' LblGarantia
        ' 
        LblGarantia.AutoSize = True
        LblGarantia.Location = New Point(848, 90)
        LblGarantia.Name = "LblGarantia"
        LblGarantia.Size = New Size(72, 21)
        LblGarantia.TabIndex = 10
        LblGarantia.Text = "Garantia:"
        ' 
        ' LblSubasta1
        ' 
        LblSubasta1.AutoSize = True
        LblSubasta1.Location = New Point(21, 130)
        LblSubasta1.Name = "LblSubasta1"
        LblSubasta1.Size = New Size(77, 21)
        LblSubasta1.TabIndex = 12
        LblSubasta1.Text = "Subasta1:"
        ' 
        ' LblSubasta2
        ' 
        LblSubasta2.AutoSize = True
        LblSubasta2.Location = New Point(244, 130)
        LblSubasta2.Name = "LblSubasta2"
        LblSubasta2.Size = New Size(77, 21)
        LblSubasta2.TabIndex = 14
        LblSubasta2.Text = "Subasta2:"
        ' 
        ' LblSubasta3
        ' 
        LblSubasta3.AutoSize = True
        LblSubasta3.Location = New Point(479, 130)
        LblSubasta3.Name = "LblSubasta3"
        LblSubasta3.Size = New Size(77, 21)
        LblSubasta3.TabIndex = 16
        LblSubasta3.Text = "Subasta3:"
        ' 
        ' LblSubasta4
        ' 
        LblSubasta4.AutoSize = True
        LblSubasta4.Location = New Point(702, 130)
        LblSubasta4.Name = "LblSubasta4"
        LblSubasta4.Size = New Size(77, 21)
        LblSubasta4.TabIndex = 18
        LblSubasta4.Text = "Subasta4:"
        ' 
        ' GrpPropiedad
        ' 
        GrpPropiedad.Controls.Add(BtnBuscar)
        GrpPropiedad.Controls.Add(TxtSubasta4)
        GrpPropiedad.Controls.Add(TxtSubasta3)
        GrpPropiedad.Controls.Add(TxtSubasta2)
        GrpPropiedad.Controls.Add(TxtSubasta1)
        GrpPropiedad.Controls.Add(TxtGarantia)
        GrpPropiedad.Controls.Add(TxtTitulo)
        GrpPropiedad.Controls.Add(TxtMunicipio)
        GrpPropiedad.Controls.Add(TxtProvincia)
        GrpPropiedad.Controls.Add(TxtNumPropiedad)
        GrpPropiedad.Controls.Add(LblSubasta4)
        GrpPropiedad.Controls.Add(LblNumPropiedad)
        GrpPropiedad.Controls.Add(LblSubasta3)
        GrpPropiedad.Controls.Add(LblProvincia)
        GrpPropiedad.Controls.Add(LblSubasta2)
        GrpPropiedad.Controls.Add(LblMunicipio)
        GrpPropiedad.Controls.Add(LblSubasta1)
        GrpPropiedad.Controls.Add(LblTitulo)
        GrpPropiedad.Controls.Add(LblGarantia)
        GrpPropiedad.Location = New Point(10, 97)
        GrpPropiedad.Name = "GrpPropiedad"
        GrpPropiedad.Size = New Size(1078, 176)
        GrpPropiedad.TabIndex = 16
        GrpPropiedad.TabStop = False
        GrpPropiedad.Text = "Propiedad"
        ' 
        ' BtnBuscar
        ' 
        BtnBuscar.Image = My.Resources.Resources.buscar2_32
        BtnBuscar.Location = New Point(6, 30)
        BtnBuscar.Name = "BtnBuscar"
        BtnBuscar.Size = New Size(112, 48)
        BtnBuscar.TabIndex = 20
        BtnBuscar.UseVisualStyleBackColor = True
        ' 
        ' TxtSubasta4
        ' 
        TxtSubasta4.Location = New Point(785, 126)
        TxtSubasta4.Name = "TxtSubasta4"
        TxtSubasta4.ReadOnly = True
        TxtSubasta4.Size = New Size(130, 29)
        TxtSubasta4.TabIndex = 19
        TxtSubasta4.TextAlign = HorizontalAlignment.Right
        ' 
        ' TxtSubasta3
        ' 
        TxtSubasta3.Location = New Point(562, 126)
        TxtSubasta3.Name = "TxtSubasta3"
        TxtSubasta3.ReadOnly = True
        TxtSubasta3.Size = New Size(130, 29)
        TxtSubasta3.TabIndex = 17
        TxtSubasta3.TextAlign = HorizontalAlignment.Right
        ' 
        ' TxtSubasta2
        ' 
        TxtSubasta2.Location = New Point(327, 126)
        TxtSubasta2.Name = "TxtSubasta2"
        TxtSubasta2.ReadOnly = True
        TxtSubasta2.Size = New Size(130, 29)
        TxtSubasta2.TabIndex = 15
        TxtSubasta2.TextAlign = HorizontalAlignment.Right
        ' 
        ' TxtSubasta1
        ' 
        TxtSubasta1.Location = New Point(104, 126)
        TxtSubasta1.Name = "TxtSubasta1"
        TxtSubasta1.ReadOnly = True
        TxtSubasta1.Size = New Size(130, 29)
        TxtSubasta1.TabIndex = 13
        TxtSubasta1.TextAlign = HorizontalAlignment.Right
        ' 
        ' TxtGarantia
        ' 
        TxtGarantia.Location = New Point(926, 86)
        TxtGarantia.Name = "TxtGarantia"
        TxtGarantia.ReadOnly = True
        TxtGarantia.Size = New Size(130, 29)
        TxtGarantia.TabIndex = 11
        TxtGarantia.TextAlign = HorizontalAlignment.Right
        ' 
        ' TxtTitulo
        ' 
        TxtTitulo.Location = New Point(79, 86)
        TxtTitulo.Name = "TxtTitulo"
        TxtTitulo.ReadOnly = True
        TxtTitulo.Size = New Size(565, 29)
        TxtTitulo.TabIndex = 7
        ' 
        ' TxtMunicipio
        ' 
        TxtMunicipio.Location = New Point(811, 38)
        TxtMunicipio.Name = "TxtMunicipio"
        TxtMunicipio.ReadOnly = True
        TxtMunicipio.Size = New Size(258, 29)
        TxtMunicipio.TabIndex = 5
        ' 
        ' TxtProvincia
        ' 
        TxtProvincia.Location = New Point(424, 38)
        TxtProvincia.Name = "TxtProvincia"
        TxtProvincia.ReadOnly = True
        TxtProvincia.Size = New Size(293, 29)
        TxtProvincia.TabIndex = 3
        ' 
        ' TxtNumPropiedad
        ' 
        TxtNumPropiedad.Location = New Point(263, 38)
        TxtNumPropiedad.Name = "TxtNumPropiedad"
        TxtNumPropiedad.ReadOnly = True
        TxtNumPropiedad.Size = New Size(61, 29)
        TxtNumPropiedad.TabIndex = 1
        TxtNumPropiedad.TextAlign = HorizontalAlignment.Right
        ' 
        ' LblNumsubasta
        ' 
        LblNumsubasta.AutoSize = True
        LblNumsubasta.Location = New Point(14, 484)
        LblNumsubasta.Name = "LblNumsubasta"
        LblNumsubasta.Size = New Size(91, 21)
        LblNumsubasta.TabIndex = 2
        LblNumsubasta.Text = "Nº Subasta:"
        ' 
        ' CmbNumSubasta
        ' 
        CmbNumSubasta.DropDownStyle = ComboBoxStyle.DropDownList
        CmbNumSubasta.FormattingEnabled = True
        CmbNumSubasta.Location = New Point(115, 481)
        CmbNumSubasta.Name = "CmbNumSubasta"
        CmbNumSubasta.Size = New Size(58, 29)
        CmbNumSubasta.TabIndex = 3
        ' 
        ' LblImporte
        ' 
        LblImporte.AutoSize = True
        LblImporte.Location = New Point(248, 484)
        LblImporte.Name = "LblImporte"
        LblImporte.Size = New Size(68, 21)
        LblImporte.TabIndex = 4
        LblImporte.Text = "Importe:"
        ' 
        ' TxtImporte
        ' 
        TxtImporte.Location = New Point(322, 481)
        TxtImporte.Name = "TxtImporte"
        TxtImporte.Size = New Size(129, 29)
        TxtImporte.TabIndex = 5
        TxtImporte.TextAlign = HorizontalAlignment.Right
        TxtImporte.ValidationType = ClsTextboxNumeric.ValidationMode.NumerosDecimales
        ' 
        ' LblPdfGarantia
        ' 
        LblPdfGarantia.AutoSize = True
        LblPdfGarantia.Location = New Point(24, 37)
        LblPdfGarantia.Name = "LblPdfGarantia"
        LblPdfGarantia.Size = New Size(97, 21)
        LblPdfGarantia.TabIndex = 6
        LblPdfGarantia.Text = "Modelo 060:"
        ' 
        ' BtnPdfGaran
        ' 
        BtnPdfGaran.Enabled = False
        BtnPdfGaran.Image = My.Resources.Resources.pdf
        BtnPdfGaran.Location = New Point(173, 28)
        BtnPdfGaran.Name = "BtnPdfGaran"
        BtnPdfGaran.Size = New Size(43, 40)
        BtnPdfGaran.TabIndex = 7
        BtnPdfGaran.UseVisualStyleBackColor = True
        ' 
        ' BtnExplorargaran
        ' 
        BtnExplorargaran.Image = My.Resources.Resources.EXPLORER
        BtnExplorargaran.Location = New Point(124, 28)
        BtnExplorargaran.Name = "BtnExplorargaran"
        BtnExplorargaran.Size = New Size(43, 40)
        BtnExplorargaran.TabIndex = 8
        BtnExplorargaran.UseVisualStyleBackColor = True
        ' 
        ' BtnBorrarGaran
        ' 
        BtnBorrarGaran.Image = My.Resources.Resources.borrar_registro_32
        BtnBorrarGaran.Location = New Point(222, 28)
        BtnBorrarGaran.Name = "BtnBorrarGaran"
        BtnBorrarGaran.Size = New Size(43, 40)
        BtnBorrarGaran.TabIndex = 9
        BtnBorrarGaran.UseVisualStyleBackColor = True
        ' 
        ' BtnBorrarpago
        ' 
        BtnBorrarpago.Image = My.Resources.Resources.borrar_registro_32
        BtnBorrarpago.Location = New Point(330, 72)
        BtnBorrarpago.Name = "BtnBorrarpago"
        BtnBorrarpago.Size = New Size(43, 40)
        BtnBorrarpago.TabIndex = 13
        BtnBorrarpago.UseVisualStyleBackColor = True
        ' 
        ' BtnExplorarpago
        ' 
        BtnExplorarpago.Image = My.Resources.Resources.EXPLORER
        BtnExplorarpago.Location = New Point(232, 73)
        BtnExplorarpago.Name = "BtnExplorarpago"
        BtnExplorarpago.Size = New Size(43, 40)
        BtnExplorarpago.TabIndex = 12
        BtnExplorarpago.UseVisualStyleBackColor = True
        ' 
        ' BtnPdfPago
        ' 
        BtnPdfPago.Enabled = False
        BtnPdfPago.Image = My.Resources.Resources.pdf
        BtnPdfPago.Location = New Point(281, 73)
        BtnPdfPago.Name = "BtnPdfPago"
        BtnPdfPago.Size = New Size(43, 40)
        BtnPdfPago.TabIndex = 11
        BtnPdfPago.UseVisualStyleBackColor = True
        ' 
        ' LblPdfPago
        ' 
        LblPdfPago.AutoSize = True
        LblPdfPago.Location = New Point(24, 82)
        LblPdfPago.Name = "LblPdfPago"
        LblPdfPago.Size = New Size(201, 21)
        LblPdfPago.TabIndex = 10
        LblPdfPago.Text = "Justificante liquidación 060:"
        ' 
        ' BtnSalir
        ' 
        BtnSalir.CausesValidation = False
        BtnSalir.Image = My.Resources.Resources.salir_32
        BtnSalir.Location = New Point(972, 468)
        BtnSalir.Name = "BtnSalir"
        BtnSalir.Size = New Size(116, 52)
        BtnSalir.TabIndex = 15
        BtnSalir.Text = "Salir"
        BtnSalir.TextImageRelation = TextImageRelation.TextBeforeImage
        BtnSalir.UseVisualStyleBackColor = True
        ' 
        ' BtnGrabar
        ' 
        BtnGrabar.Image = My.Resources.Resources.guardar_32
        BtnGrabar.Location = New Point(850, 468)
        BtnGrabar.Name = "BtnGrabar"
        BtnGrabar.Size = New Size(116, 52)
        BtnGrabar.TabIndex = 14
        BtnGrabar.Text = "Grabar"
        BtnGrabar.TextImageRelation = TextImageRelation.TextBeforeImage
        BtnGrabar.UseVisualStyleBackColor = True
        ' 
        ' ErrorProvider1
        ' 
        ErrorProvider1.ContainerControl = Me
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(14, 12)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(251, 72)
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox1.TabIndex = 18
        PictureBox1.TabStop = False
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Arial", 48F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.FromArgb(CByte(255), CByte(145), CByte(2))
        Label1.Location = New Point(825, 12)
        Label1.Name = "Label1"
        Label1.Size = New Size(246, 75)
        Label1.TabIndex = 17
        Label1.Text = "INVIED"
        ' 
        ' GrpAnexos
        ' 
        GrpAnexos.Controls.Add(BtnBorrarDeclaracion)
        GrpAnexos.Controls.Add(BtnPdfDeclaracion)
        GrpAnexos.Controls.Add(BtnExplorarDeclaracion)
        GrpAnexos.Controls.Add(Label3)
        GrpAnexos.Controls.Add(BtnBorrarpago)
        GrpAnexos.Controls.Add(LblPdfGarantia)
        GrpAnexos.Controls.Add(BtnPdfGaran)
        GrpAnexos.Controls.Add(BtnExplorargaran)
        GrpAnexos.Controls.Add(BtnBorrarGaran)
        GrpAnexos.Controls.Add(LblPdfPago)
        GrpAnexos.Controls.Add(BtnPdfPago)
        GrpAnexos.Controls.Add(BtnExplorarpago)
        GrpAnexos.Location = New Point(679, 278)
        GrpAnexos.Name = "GrpAnexos"
        GrpAnexos.Size = New Size(409, 172)
        GrpAnexos.TabIndex = 19
        GrpAnexos.TabStop = False
        GrpAnexos.Text = "Documentos obligatorios a adjuntar"
        ' 
        ' BtnBorrarDeclaracion
        ' 
        BtnBorrarDeclaracion.Image = My.Resources.Resources.borrar_registro_32
        BtnBorrarDeclaracion.Location = New Point(269, 117)
        BtnBorrarDeclaracion.Name = "BtnBorrarDeclaracion"
        BtnBorrarDeclaracion.Size = New Size(43, 40)
        BtnBorrarDeclaracion.TabIndex = 17
        BtnBorrarDeclaracion.UseVisualStyleBackColor = True
        ' 
        ' BtnPdfDeclaracion
        ' 
        BtnPdfDeclaracion.Enabled = False
        BtnPdfDeclaracion.Image = My.Resources.Resources.pdf
        BtnPdfDeclaracion.Location = New Point(220, 118)
        BtnPdfDeclaracion.Name = "BtnPdfDeclaracion"
        BtnPdfDeclaracion.Size = New Size(43, 40)
        BtnPdfDeclaracion.TabIndex = 15
        BtnPdfDeclaracion.UseVisualStyleBackColor = True
        ' 
        ' BtnExplorarDeclaracion
        ' 
        BtnExplorarDeclaracion.Image = My.Resources.Resources.EXPLORER
        BtnExplorarDeclaracion.Location = New Point(171, 118)
        BtnExplorarDeclaracion.Name = "BtnExplorarDeclaracion"
        BtnExplorarDeclaracion.Size = New Size(43, 40)
        BtnExplorarDeclaracion.TabIndex = 16
        BtnExplorarDeclaracion.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(24, 128)
        Label3.Name = "Label3"
        Label3.Size = New Size(142, 21)
        Label3.TabIndex = 14
        Label3.Text = "Declaración jurada:"
        ' 
        ' DtgLicitadores
        ' 
        DtgLicitadores.AllowUserToAddRows = False
        DtgLicitadores.AllowUserToDeleteRows = False
        DtgLicitadores.AllowUserToResizeRows = False
        DtgLicitadores.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DtgLicitadores.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DtgLicitadores.Columns.AddRange(New DataGridViewColumn() {ClmNumLicitador, ClmCodTipo, ClmCodOferta, ClmDni, ClmNombre, ClmPorcentaje})
        DtgLicitadores.Location = New Point(10, 306)
        DtgLicitadores.MultiSelect = False
        DtgLicitadores.Name = "DtgLicitadores"
        DtgLicitadores.ReadOnly = True
        DtgLicitadores.RowHeadersVisible = False
        DtgLicitadores.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DtgLicitadores.Size = New Size(571, 166)
        DtgLicitadores.TabIndex = 20
        ' 
        ' ClmNumLicitador
        ' 
        ClmNumLicitador.DataPropertyName = "NumLicitador"
        ClmNumLicitador.HeaderText = "NumLicitador"
        ClmNumLicitador.Name = "ClmNumLicitador"
        ClmNumLicitador.ReadOnly = True
        ClmNumLicitador.Visible = False
        ' 
        ' ClmCodTipo
        ' 
        ClmCodTipo.DataPropertyName = "Codtipo"
        ClmCodTipo.HeaderText = "CodTipo"
        ClmCodTipo.Name = "ClmCodTipo"
        ClmCodTipo.ReadOnly = True
        ClmCodTipo.Visible = False
        ' 
        ' ClmCodOferta
        ' 
        ClmCodOferta.DataPropertyName = "CodOferta"
        ClmCodOferta.HeaderText = "CodOferta"
        ClmCodOferta.Name = "ClmCodOferta"
        ClmCodOferta.ReadOnly = True
        ClmCodOferta.Visible = False
        ' 
        ' ClmDni
        ' 
        ClmDni.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        ClmDni.DataPropertyName = "Dni"
        ClmDni.HeaderText = "Dni"
        ClmDni.Name = "ClmDni"
        ClmDni.ReadOnly = True
        ClmDni.Width = 59
        ' 
        ' ClmNombre
        ' 
        ClmNombre.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ClmNombre.DataPropertyName = "Nombre"
        ClmNombre.HeaderText = "Nombre"
        ClmNombre.Name = "ClmNombre"
        ClmNombre.ReadOnly = True
        ' 
        ' ClmPorcentaje
        ' 
        ClmPorcentaje.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        ClmPorcentaje.DataPropertyName = "Porcentaje"
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleRight
        ClmPorcentaje.DefaultCellStyle = DataGridViewCellStyle1
        ClmPorcentaje.HeaderText = "Porcentaje"
        ClmPorcentaje.Name = "ClmPorcentaje"
        ClmPorcentaje.ReadOnly = True
        ClmPorcentaje.Width = 107
        ' 
        ' tlsBarra
        ' 
        tlsBarra.Dock = DockStyle.None
        tlsBarra.Items.AddRange(New ToolStripItem() {TlbNuevo, TlbEditar, TlbBorrar})
        tlsBarra.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        tlsBarra.Location = New Point(584, 300)
        tlsBarra.Name = "tlsBarra"
        tlsBarra.Size = New Size(24, 80)
        tlsBarra.TabIndex = 21
        tlsBarra.Text = "ToolStrip1"
        ' 
        ' TlbNuevo
        ' 
        TlbNuevo.BackColor = Color.FromArgb(CByte(230), CByte(115), CByte(0))
        TlbNuevo.DisplayStyle = ToolStripItemDisplayStyle.Image
        TlbNuevo.ForeColor = Color.White
        TlbNuevo.Image = My.Resources.Resources.nuevo_registro_32
        TlbNuevo.ImageTransparentColor = Color.Magenta
        TlbNuevo.Name = "TlbNuevo"
        TlbNuevo.Size = New Size(22, 20)
        TlbNuevo.Text = "Nuevo licitador"
        ' 
        ' TlbEditar
        ' 
        TlbEditar.BackColor = Color.FromArgb(CByte(230), CByte(115), CByte(0))
        TlbEditar.DisplayStyle = ToolStripItemDisplayStyle.Image
        TlbEditar.ForeColor = Color.White
        TlbEditar.Image = My.Resources.Resources.editar_registro_32
        TlbEditar.ImageTransparentColor = Color.Magenta
        TlbEditar.Name = "TlbEditar"
        TlbEditar.Size = New Size(22, 20)
        TlbEditar.Text = "Editar licitador"
        ' 
        ' TlbBorrar
        ' 
        TlbBorrar.BackColor = Color.FromArgb(CByte(230), CByte(115), CByte(0))
        TlbBorrar.DisplayStyle = ToolStripItemDisplayStyle.Image
        TlbBorrar.ForeColor = Color.White
        TlbBorrar.Image = My.Resources.Resources.borrar_registro_32
        TlbBorrar.ImageTransparentColor = Color.Magenta
        TlbBorrar.Name = "TlbBorrar"
        TlbBorrar.Size = New Size(22, 20)
        TlbBorrar.Text = "Borrar licitador"
        ' 
        ' Label2
        ' 
        Label2.Font = New Font("Segoe UI", 12F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(10, 278)
        Label2.Name = "Label2"
        Label2.Size = New Size(571, 21)
        Label2.TabIndex = 22
        Label2.Text = "LICITADORES Y PORCENTAJES"
        Label2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' FrmOferta
        ' 
        AutoScaleDimensions = New SizeF(9F, 21F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1099, 526)
        Controls.Add(Label2)
        Controls.Add(tlsBarra)
        Controls.Add(DtgLicitadores)
        Controls.Add(GrpAnexos)
        Controls.Add(PictureBox1)
        Controls.Add(Label1)
        Controls.Add(BtnGrabar)
        Controls.Add(BtnSalir)
        Controls.Add(TxtImporte)
        Controls.Add(LblImporte)
        Controls.Add(CmbNumSubasta)
        Controls.Add(LblNumsubasta)
        Controls.Add(GrpPropiedad)
        Font = New Font("Segoe UI", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "FrmOferta"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Oferta"
        GrpPropiedad.ResumeLayout(False)
        GrpPropiedad.PerformLayout()
        CType(ErrorProvider1, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        GrpAnexos.ResumeLayout(False)
        GrpAnexos.PerformLayout()
        CType(DtgLicitadores, ComponentModel.ISupportInitialize).EndInit()
        tlsBarra.ResumeLayout(False)
        tlsBarra.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents LblNumPropiedad As Label
    Friend WithEvents LblProvincia As Label
    Friend WithEvents LblMunicipio As Label
    Friend WithEvents LblTitulo As Label
    Friend WithEvents LblGarantia As Label
    Friend WithEvents LblSubasta1 As Label
    Friend WithEvents LblSubasta2 As Label
    Friend WithEvents LblSubasta3 As Label
    Friend WithEvents LblSubasta4 As Label
    Friend WithEvents GrpPropiedad As GroupBox
    Friend WithEvents TxtTitulo As TextBox
    Friend WithEvents TxtMunicipio As TextBox
    Friend WithEvents TxtProvincia As TextBox
    Friend WithEvents TxtNumPropiedad As TextBox
    Friend WithEvents TxtSubasta4 As TextBox
    Friend WithEvents TxtSubasta3 As TextBox
    Friend WithEvents TxtSubasta2 As TextBox
    Friend WithEvents TxtSubasta1 As TextBox
    Friend WithEvents TxtGarantia As TextBox
    Friend WithEvents LblNumsubasta As Label
    Friend WithEvents CmbNumSubasta As ComboBox
    Friend WithEvents LblImporte As Label
    Friend WithEvents TxtImporte As ClsTextboxNumeric
    Friend WithEvents LblPdfGarantia As Label
    Friend WithEvents BtnPdfGaran As Button
    Friend WithEvents BtnExplorargaran As Button
    Friend WithEvents BtnBorrarGaran As Button
    Friend WithEvents BtnBorrarpago As Button
    Friend WithEvents BtnExplorarpago As Button
    Friend WithEvents BtnPdfPago As Button
    Friend WithEvents LblPdfPago As Label
    Friend WithEvents BtnBuscar As Button
    Friend WithEvents BtnSalir As Button
    Friend WithEvents BtnGrabar As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GrpAnexos As GroupBox
    Friend WithEvents DtgLicitadores As DataGridView
    Friend WithEvents tlsBarra As ToolStrip
    Friend WithEvents TlbNuevo As ToolStripButton
    Friend WithEvents TlbEditar As ToolStripButton
    Friend WithEvents TlbBorrar As ToolStripButton
    Friend WithEvents Label2 As Label
    Friend WithEvents ClmNumLicitador As DataGridViewTextBoxColumn
    Friend WithEvents ClmCodTipo As DataGridViewTextBoxColumn
    Friend WithEvents ClmCodOferta As DataGridViewTextBoxColumn
    Friend WithEvents ClmDni As DataGridViewTextBoxColumn
    Friend WithEvents ClmNombre As DataGridViewTextBoxColumn
    Friend WithEvents ClmPorcentaje As DataGridViewTextBoxColumn
    Friend WithEvents BtnBorrarDeclaracion As Button
    Friend WithEvents BtnPdfDeclaracion As Button
    Friend WithEvents BtnExplorarDeclaracion As Button
    Friend WithEvents Label3 As Label
End Class
