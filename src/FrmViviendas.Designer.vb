<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmViviendas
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmViviendas))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.DtgViviendas = New System.Windows.Forms.DataGridView()
        Me.LblComentario = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ClmNumPropiedad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmProvincia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmMunicipio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmTitulo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmGarantia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmSubasta1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmSubasta2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmSubasta3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmSubasta4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DtgViviendas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnSalir
        '
        Me.BtnSalir.Image = Global.Subastas.My.Resources.Resources.salir_32
        Me.BtnSalir.Location = New System.Drawing.Point(1256, 519)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(116, 55)
        Me.BtnSalir.TabIndex = 2
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.BtnSalir.UseVisualStyleBackColor = True
        '
        'DtgViviendas
        '
        Me.DtgViviendas.AllowUserToAddRows = False
        Me.DtgViviendas.AllowUserToDeleteRows = False
        Me.DtgViviendas.AllowUserToResizeRows = False
        Me.DtgViviendas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DtgViviendas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DtgViviendas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ClmNumPropiedad, Me.ClmProvincia, Me.ClmMunicipio, Me.ClmTitulo, Me.ClmGarantia, Me.ClmSubasta1, Me.ClmSubasta2, Me.ClmSubasta3, Me.ClmSubasta4})
        Me.DtgViviendas.Location = New System.Drawing.Point(12, 90)
        Me.DtgViviendas.MultiSelect = False
        Me.DtgViviendas.Name = "DtgViviendas"
        Me.DtgViviendas.ReadOnly = True
        Me.DtgViviendas.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtgViviendas.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DtgViviendas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DtgViviendas.Size = New System.Drawing.Size(1360, 423)
        Me.DtgViviendas.TabIndex = 3
        '
        'LblComentario
        '
        Me.LblComentario.AutoSize = True
        Me.LblComentario.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblComentario.ForeColor = System.Drawing.Color.Blue
        Me.LblComentario.Location = New System.Drawing.Point(12, 527)
        Me.LblComentario.Name = "LblComentario"
        Me.LblComentario.Size = New System.Drawing.Size(498, 32)
        Me.LblComentario.TabIndex = 4
        Me.LblComentario.Text = "Pulse doble clic para seleccionar la propiedad"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(251, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(1126, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(246, 75)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "INVIED"
        '
        'ClmNumPropiedad
        '
        Me.ClmNumPropiedad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ClmNumPropiedad.DataPropertyName = "NumProp"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ClmNumPropiedad.DefaultCellStyle = DataGridViewCellStyle2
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
        Me.ClmMunicipio.DataPropertyName = "Municipio"
        Me.ClmMunicipio.HeaderText = "Municipio"
        Me.ClmMunicipio.Name = "ClmMunicipio"
        Me.ClmMunicipio.ReadOnly = True
        Me.ClmMunicipio.Width = 104
        '
        'ClmTitulo
        '
        Me.ClmTitulo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ClmTitulo.DataPropertyName = "Titulo"
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClmTitulo.DefaultCellStyle = DataGridViewCellStyle3
        Me.ClmTitulo.HeaderText = "Titulo"
        Me.ClmTitulo.Name = "ClmTitulo"
        Me.ClmTitulo.ReadOnly = True
        '
        'ClmGarantia
        '
        Me.ClmGarantia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmGarantia.DataPropertyName = "Garantia"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        Me.ClmGarantia.DefaultCellStyle = DataGridViewCellStyle4
        Me.ClmGarantia.HeaderText = "Garantia"
        Me.ClmGarantia.Name = "ClmGarantia"
        Me.ClmGarantia.ReadOnly = True
        Me.ClmGarantia.Width = 94
        '
        'ClmSubasta1
        '
        Me.ClmSubasta1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmSubasta1.DataPropertyName = "Subasta1"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.ClmSubasta1.DefaultCellStyle = DataGridViewCellStyle5
        Me.ClmSubasta1.HeaderText = "Subasta1"
        Me.ClmSubasta1.Name = "ClmSubasta1"
        Me.ClmSubasta1.ReadOnly = True
        Me.ClmSubasta1.Width = 99
        '
        'ClmSubasta2
        '
        Me.ClmSubasta2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmSubasta2.DataPropertyName = "Subasta2"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        Me.ClmSubasta2.DefaultCellStyle = DataGridViewCellStyle6
        Me.ClmSubasta2.HeaderText = "Subasta2"
        Me.ClmSubasta2.Name = "ClmSubasta2"
        Me.ClmSubasta2.ReadOnly = True
        Me.ClmSubasta2.Width = 99
        '
        'ClmSubasta3
        '
        Me.ClmSubasta3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmSubasta3.DataPropertyName = "Subasta3"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        Me.ClmSubasta3.DefaultCellStyle = DataGridViewCellStyle7
        Me.ClmSubasta3.HeaderText = "Subasta3"
        Me.ClmSubasta3.Name = "ClmSubasta3"
        Me.ClmSubasta3.ReadOnly = True
        Me.ClmSubasta3.Width = 99
        '
        'ClmSubasta4
        '
        Me.ClmSubasta4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ClmSubasta4.DataPropertyName = "Subasta4"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        Me.ClmSubasta4.DefaultCellStyle = DataGridViewCellStyle8
        Me.ClmSubasta4.HeaderText = "Subasta4"
        Me.ClmSubasta4.Name = "ClmSubasta4"
        Me.ClmSubasta4.ReadOnly = True
        Me.ClmSubasta4.Width = 99
        '
        'FrmViviendas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1384, 586)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblComentario)
        Me.Controls.Add(Me.DtgViviendas)
        Me.Controls.Add(Me.BtnSalir)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmViviendas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Viviendas"
        CType(Me.DtgViviendas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSalir As Button
    Friend WithEvents DtgViviendas As DataGridView
    Friend WithEvents LblComentario As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ClmNumPropiedad As DataGridViewTextBoxColumn
    Friend WithEvents ClmProvincia As DataGridViewTextBoxColumn
    Friend WithEvents ClmMunicipio As DataGridViewTextBoxColumn
    Friend WithEvents ClmTitulo As DataGridViewTextBoxColumn
    Friend WithEvents ClmGarantia As DataGridViewTextBoxColumn
    Friend WithEvents ClmSubasta1 As DataGridViewTextBoxColumn
    Friend WithEvents ClmSubasta2 As DataGridViewTextBoxColumn
    Friend WithEvents ClmSubasta3 As DataGridViewTextBoxColumn
    Friend WithEvents ClmSubasta4 As DataGridViewTextBoxColumn
End Class
