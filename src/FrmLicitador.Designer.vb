<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmLicitador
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
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmLicitador))
        TxtDni = New TextBox()
        LblDni = New Label()
        ErrorProvider1 = New ErrorProvider(components)
        TxtNombre = New TextBox()
        LblTitulo = New Label()
        TxtPorcentaje = New ClsTextboxNumeric()
        LblPorcentaje = New Label()
        BtnAñadir = New Button()
        BtnSalir = New Button()
        Label1 = New Label()
        CmbTipo = New ComboBox()
        CType(ErrorProvider1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TxtDni
        ' 
        TxtDni.CharacterCasing = CharacterCasing.Upper
        TxtDni.Location = New Point(492, 21)
        TxtDni.MaxLength = 20
        TxtDni.Name = "TxtDni"
        TxtDni.Size = New Size(248, 29)
        TxtDni.TabIndex = 3
        ' 
        ' LblDni
        ' 
        LblDni.AutoSize = True
        LblDni.Location = New Point(368, 24)
        LblDni.Name = "LblDni"
        LblDni.Size = New Size(117, 21)
        LblDni.TabIndex = 2
        LblDni.Text = "Nº Documento:"
        ' 
        ' ErrorProvider1
        ' 
        ErrorProvider1.ContainerControl = Me
        ' 
        ' TxtNombre
        ' 
        TxtNombre.Location = New Point(89, 62)
        TxtNombre.MaxLength = 85
        TxtNombre.Name = "TxtNombre"
        TxtNombre.Size = New Size(654, 29)
        TxtNombre.TabIndex = 5
        ' 
        ' LblTitulo
        ' 
        LblTitulo.AutoSize = True
        LblTitulo.Location = New Point(12, 65)
        LblTitulo.Name = "LblTitulo"
        LblTitulo.Size = New Size(71, 21)
        LblTitulo.TabIndex = 4
        LblTitulo.Text = "Nombre:"
        ' 
        ' TxtPorcentaje
        ' 
        TxtPorcentaje.Location = New Point(106, 102)
        TxtPorcentaje.MaxLength = 5
        TxtPorcentaje.Name = "TxtPorcentaje"
        TxtPorcentaje.Size = New Size(56, 29)
        TxtPorcentaje.TabIndex = 7
        TxtPorcentaje.TextAlign = HorizontalAlignment.Right
        TxtPorcentaje.ValidationType = ClsTextboxNumeric.ValidationMode.NumerosDecimales
        ' 
        ' LblPorcentaje
        ' 
        LblPorcentaje.AutoSize = True
        LblPorcentaje.Location = New Point(12, 105)
        LblPorcentaje.Name = "LblPorcentaje"
        LblPorcentaje.Size = New Size(85, 21)
        LblPorcentaje.TabIndex = 6
        LblPorcentaje.Text = "Porcentaje:"
        ' 
        ' BtnAñadir
        ' 
        BtnAñadir.Image = My.Resources.Resources.editar_registro_32
        BtnAñadir.Location = New Point(505, 117)
        BtnAñadir.Name = "BtnAñadir"
        BtnAñadir.Size = New Size(116, 52)
        BtnAñadir.TabIndex = 8
        BtnAñadir.Text = "Añadir"
        BtnAñadir.TextImageRelation = TextImageRelation.TextBeforeImage
        BtnAñadir.UseVisualStyleBackColor = True
        ' 
        ' BtnSalir
        ' 
        BtnSalir.CausesValidation = False
        BtnSalir.Image = My.Resources.Resources.salir_32
        BtnSalir.Location = New Point(627, 117)
        BtnSalir.Name = "BtnSalir"
        BtnSalir.Size = New Size(116, 52)
        BtnSalir.TabIndex = 9
        BtnSalir.Text = "Salir"
        BtnSalir.TextImageRelation = TextImageRelation.TextBeforeImage
        BtnSalir.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 21)
        Label1.Name = "Label1"
        Label1.Size = New Size(128, 21)
        Label1.TabIndex = 0
        Label1.Text = "Tipo Documento:"
        ' 
        ' CmbTipo
        ' 
        CmbTipo.DropDownStyle = ComboBoxStyle.DropDownList
        CmbTipo.FormattingEnabled = True
        CmbTipo.Location = New Point(146, 21)
        CmbTipo.Name = "CmbTipo"
        CmbTipo.Size = New Size(183, 29)
        CmbTipo.TabIndex = 1
        ' 
        ' FrmLicitador
        ' 
        AutoScaleDimensions = New SizeF(9F, 21F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(756, 178)
        Controls.Add(CmbTipo)
        Controls.Add(Label1)
        Controls.Add(BtnAñadir)
        Controls.Add(BtnSalir)
        Controls.Add(TxtPorcentaje)
        Controls.Add(LblPorcentaje)
        Controls.Add(TxtNombre)
        Controls.Add(LblTitulo)
        Controls.Add(TxtDni)
        Controls.Add(LblDni)
        Font = New Font("Segoe UI", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "FrmLicitador"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Licitador"
        CType(ErrorProvider1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TxtDni As TextBox
    Friend WithEvents LblDni As Label
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents TxtNombre As TextBox
    Friend WithEvents LblTitulo As Label
    Friend WithEvents TxtPorcentaje As ClsTextboxNumeric
    Friend WithEvents LblPorcentaje As Label
    Friend WithEvents BtnAñadir As Button
    Friend WithEvents BtnSalir As Button
    Friend WithEvents CmbTipo As ComboBox
    Friend WithEvents Label1 As Label
End Class
