<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFEAuthRequest
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFEAuthRequest))
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grdFactura = New System.Windows.Forms.DataGridView
        Me.gbFiltro = New System.Windows.Forms.GroupBox
        Me.cmdCalFecFin = New System.Windows.Forms.Button
        Me.mtbPeriodoFin = New System.Windows.Forms.MaskedTextBox
        Me.mtbFecFin = New System.Windows.Forms.MaskedTextBox
        Me.mtbPeriodoIni = New System.Windows.Forms.MaskedTextBox
        Me.cmdCalFecIni = New System.Windows.Forms.Button
        Me.mtbFecIni = New System.Windows.Forms.MaskedTextBox
        Me.cmdBlanquea = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTipoComp = New System.Windows.Forms.Label
        Me.lblLetra = New System.Windows.Forms.Label
        Me.lblFacturador = New System.Windows.Forms.Label
        Me.lblVendedor = New System.Windows.Forms.Label
        Me.lblSucursal = New System.Windows.Forms.Label
        Me.lblCliente = New System.Windows.Forms.Label
        Me.mtbNroCompFin = New System.Windows.Forms.MaskedTextBox
        Me.mtbNroCompIni = New System.Windows.Forms.MaskedTextBox
        Me.cmbTipoComp = New System.Windows.Forms.ComboBox
        Me.cmbLetra = New System.Windows.Forms.ComboBox
        Me.cmbFacturador = New System.Windows.Forms.ComboBox
        Me.cmbVendedor = New System.Windows.Forms.ComboBox
        Me.cmbSucursal = New System.Windows.Forms.ComboBox
        Me.cmbCliente = New System.Windows.Forms.ComboBox
        Me.cmdFiltrar = New System.Windows.Forms.Button
        Me.lblHasta = New System.Windows.Forms.Label
        Me.gbCobrada = New System.Windows.Forms.GroupBox
        Me.rbAde = New System.Windows.Forms.RadioButton
        Me.rbTodo = New System.Windows.Forms.RadioButton
        Me.rbCob = New System.Windows.Forms.RadioButton
        Me.dsMain = New System.Data.DataSet
        Me.dtFactura = New System.Data.DataTable
        Me.dtCliente = New System.Data.DataTable
        Me.dtSucursal = New System.Data.DataTable
        Me.dtVendedor = New System.Data.DataTable
        Me.dtFacturad = New System.Data.DataTable
        Me.dtTramCae = New System.Data.DataTable
        Me.dtTramCaeDet = New System.Data.DataTable
        Me.dtTramCaeErr = New System.Data.DataTable
        Me.lblCant = New System.Windows.Forms.Label
        Me.cmdObtenerCAE = New System.Windows.Forms.Button
        Me.txtDescrip = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.pbEncabezado = New System.Windows.Forms.PictureBox
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblEncabezado = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.tipo_comp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.letra = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.nro_comp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.raz_social = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.totalfac = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grabado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.nograbado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.exento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.imp_liq = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.grdFactura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFiltro.SuspendLayout()
        Me.gbCobrada.SuspendLayout()
        CType(Me.dsMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtFactura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtSucursal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVendedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtFacturad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTramCae, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTramCaeDet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTramCaeErr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdFactura
        '
        Me.grdFactura.AllowUserToAddRows = False
        Me.grdFactura.AllowUserToDeleteRows = False
        Me.grdFactura.AllowUserToOrderColumns = True
        Me.grdFactura.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdFactura.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdFactura.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFactura.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdFactura.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFactura.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.grdFactura.ColumnHeadersHeight = 22
        Me.grdFactura.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdFactura.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tipo_comp, Me.letra, Me.nro_comp, Me.fecha, Me.raz_social, Me.totalfac, Me.grabado, Me.nograbado, Me.exento, Me.imp_liq})
        Me.grdFactura.Location = New System.Drawing.Point(9, 333)
        Me.grdFactura.Margin = New System.Windows.Forms.Padding(4)
        Me.grdFactura.Name = "grdFactura"
        Me.grdFactura.ReadOnly = True
        Me.grdFactura.RowHeadersWidth = 15
        Me.grdFactura.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdFactura.RowTemplate.Height = 18
        Me.grdFactura.Size = New System.Drawing.Size(1166, 315)
        Me.grdFactura.StandardTab = True
        Me.grdFactura.TabIndex = 1
        '
        'gbFiltro
        '
        Me.gbFiltro.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.gbFiltro.Controls.Add(Me.cmdCalFecFin)
        Me.gbFiltro.Controls.Add(Me.mtbPeriodoFin)
        Me.gbFiltro.Controls.Add(Me.mtbFecFin)
        Me.gbFiltro.Controls.Add(Me.mtbPeriodoIni)
        Me.gbFiltro.Controls.Add(Me.cmdCalFecIni)
        Me.gbFiltro.Controls.Add(Me.mtbFecIni)
        Me.gbFiltro.Controls.Add(Me.cmdBlanquea)
        Me.gbFiltro.Controls.Add(Me.Label7)
        Me.gbFiltro.Controls.Add(Me.Label8)
        Me.gbFiltro.Controls.Add(Me.Label4)
        Me.gbFiltro.Controls.Add(Me.Label5)
        Me.gbFiltro.Controls.Add(Me.Label3)
        Me.gbFiltro.Controls.Add(Me.Label2)
        Me.gbFiltro.Controls.Add(Me.Label1)
        Me.gbFiltro.Controls.Add(Me.Label6)
        Me.gbFiltro.Controls.Add(Me.lblTipoComp)
        Me.gbFiltro.Controls.Add(Me.lblLetra)
        Me.gbFiltro.Controls.Add(Me.lblFacturador)
        Me.gbFiltro.Controls.Add(Me.lblVendedor)
        Me.gbFiltro.Controls.Add(Me.lblSucursal)
        Me.gbFiltro.Controls.Add(Me.lblCliente)
        Me.gbFiltro.Controls.Add(Me.mtbNroCompFin)
        Me.gbFiltro.Controls.Add(Me.mtbNroCompIni)
        Me.gbFiltro.Controls.Add(Me.cmbTipoComp)
        Me.gbFiltro.Controls.Add(Me.cmbLetra)
        Me.gbFiltro.Controls.Add(Me.cmbFacturador)
        Me.gbFiltro.Controls.Add(Me.cmbVendedor)
        Me.gbFiltro.Controls.Add(Me.cmbSucursal)
        Me.gbFiltro.Controls.Add(Me.cmbCliente)
        Me.gbFiltro.Controls.Add(Me.cmdFiltrar)
        Me.gbFiltro.Controls.Add(Me.lblHasta)
        Me.gbFiltro.Controls.Add(Me.gbCobrada)
        Me.gbFiltro.Location = New System.Drawing.Point(9, 120)
        Me.gbFiltro.Margin = New System.Windows.Forms.Padding(4)
        Me.gbFiltro.Name = "gbFiltro"
        Me.gbFiltro.Padding = New System.Windows.Forms.Padding(4)
        Me.gbFiltro.Size = New System.Drawing.Size(1166, 183)
        Me.gbFiltro.TabIndex = 0
        Me.gbFiltro.TabStop = False
        Me.gbFiltro.Text = "Filtro facturas"
        '
        'cmdCalFecFin
        '
        Me.cmdCalFecFin.Image = CType(resources.GetObject("cmdCalFecFin.Image"), System.Drawing.Image)
        Me.cmdCalFecFin.Location = New System.Drawing.Point(948, 57)
        Me.cmdCalFecFin.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCalFecFin.Name = "cmdCalFecFin"
        Me.cmdCalFecFin.Size = New System.Drawing.Size(49, 30)
        Me.cmdCalFecFin.TabIndex = 10
        Me.cmdCalFecFin.UseVisualStyleBackColor = True
        '
        'mtbPeriodoFin
        '
        Me.mtbPeriodoFin.Location = New System.Drawing.Point(865, 118)
        Me.mtbPeriodoFin.Margin = New System.Windows.Forms.Padding(4)
        Me.mtbPeriodoFin.Mask = "99-9999"
        Me.mtbPeriodoFin.Name = "mtbPeriodoFin"
        Me.mtbPeriodoFin.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbPeriodoFin.Size = New System.Drawing.Size(130, 22)
        Me.mtbPeriodoFin.TabIndex = 14
        '
        'mtbFecFin
        '
        Me.mtbFecFin.Location = New System.Drawing.Point(865, 58)
        Me.mtbFecFin.Margin = New System.Windows.Forms.Padding(4)
        Me.mtbFecFin.Mask = "00/00/0000"
        Me.mtbFecFin.Name = "mtbFecFin"
        Me.mtbFecFin.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbFecFin.ReadOnly = True
        Me.mtbFecFin.Size = New System.Drawing.Size(82, 22)
        Me.mtbFecFin.TabIndex = 9
        Me.mtbFecFin.ValidatingType = GetType(Date)
        '
        'mtbPeriodoIni
        '
        Me.mtbPeriodoIni.Location = New System.Drawing.Point(688, 118)
        Me.mtbPeriodoIni.Margin = New System.Windows.Forms.Padding(4)
        Me.mtbPeriodoIni.Mask = "99-9999"
        Me.mtbPeriodoIni.Name = "mtbPeriodoIni"
        Me.mtbPeriodoIni.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbPeriodoIni.Size = New System.Drawing.Size(130, 22)
        Me.mtbPeriodoIni.TabIndex = 13
        '
        'cmdCalFecIni
        '
        Me.cmdCalFecIni.Image = CType(resources.GetObject("cmdCalFecIni.Image"), System.Drawing.Image)
        Me.cmdCalFecIni.Location = New System.Drawing.Point(769, 57)
        Me.cmdCalFecIni.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCalFecIni.Name = "cmdCalFecIni"
        Me.cmdCalFecIni.Size = New System.Drawing.Size(49, 30)
        Me.cmdCalFecIni.TabIndex = 8
        Me.cmdCalFecIni.UseVisualStyleBackColor = True
        '
        'mtbFecIni
        '
        Me.mtbFecIni.Location = New System.Drawing.Point(685, 58)
        Me.mtbFecIni.Margin = New System.Windows.Forms.Padding(4)
        Me.mtbFecIni.Mask = "00/00/0000"
        Me.mtbFecIni.Name = "mtbFecIni"
        Me.mtbFecIni.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbFecIni.ReadOnly = True
        Me.mtbFecIni.Size = New System.Drawing.Size(82, 22)
        Me.mtbFecIni.TabIndex = 7
        Me.mtbFecIni.ValidatingType = GetType(Date)
        '
        'cmdBlanquea
        '
        Me.cmdBlanquea.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBlanquea.Location = New System.Drawing.Point(1008, 65)
        Me.cmdBlanquea.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBlanquea.Name = "cmdBlanquea"
        Me.cmdBlanquea.Size = New System.Drawing.Size(148, 36)
        Me.cmdBlanquea.TabIndex = 16
        Me.cmdBlanquea.Text = "Blanquear"
        Me.cmdBlanquea.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(616, 121)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 16)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "desde"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(507, 120)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 18)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "Periodo:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(616, 91)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "desde"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(507, 90)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 18)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Nro. comp.:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(616, 61)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 16)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "desde"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(838, 121)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "y"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(838, 91)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "y"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(507, 60)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 18)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Fecha comp.:"
        '
        'lblTipoComp
        '
        Me.lblTipoComp.AutoSize = True
        Me.lblTipoComp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoComp.Location = New System.Drawing.Point(507, 30)
        Me.lblTipoComp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTipoComp.Name = "lblTipoComp"
        Me.lblTipoComp.Size = New System.Drawing.Size(98, 18)
        Me.lblTipoComp.TabIndex = 49
        Me.lblTipoComp.Text = "Tipo comp.:"
        '
        'lblLetra
        '
        Me.lblLetra.AutoSize = True
        Me.lblLetra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetra.Location = New System.Drawing.Point(861, 30)
        Me.lblLetra.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLetra.Name = "lblLetra"
        Me.lblLetra.Size = New System.Drawing.Size(51, 18)
        Me.lblLetra.TabIndex = 48
        Me.lblLetra.Text = "Letra:"
        '
        'lblFacturador
        '
        Me.lblFacturador.AutoSize = True
        Me.lblFacturador.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacturador.Location = New System.Drawing.Point(16, 120)
        Me.lblFacturador.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacturador.Name = "lblFacturador"
        Me.lblFacturador.Size = New System.Drawing.Size(95, 18)
        Me.lblFacturador.TabIndex = 47
        Me.lblFacturador.Text = "Facturador:"
        '
        'lblVendedor
        '
        Me.lblVendedor.AutoSize = True
        Me.lblVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendedor.Location = New System.Drawing.Point(16, 90)
        Me.lblVendedor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVendedor.Name = "lblVendedor"
        Me.lblVendedor.Size = New System.Drawing.Size(84, 18)
        Me.lblVendedor.TabIndex = 46
        Me.lblVendedor.Text = "Vendedor:"
        '
        'lblSucursal
        '
        Me.lblSucursal.AutoSize = True
        Me.lblSucursal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSucursal.Location = New System.Drawing.Point(16, 60)
        Me.lblSucursal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSucursal.Name = "lblSucursal"
        Me.lblSucursal.Size = New System.Drawing.Size(79, 18)
        Me.lblSucursal.TabIndex = 45
        Me.lblSucursal.Text = "Sucursal:"
        '
        'lblCliente
        '
        Me.lblCliente.AutoSize = True
        Me.lblCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.Location = New System.Drawing.Point(16, 30)
        Me.lblCliente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(65, 18)
        Me.lblCliente.TabIndex = 44
        Me.lblCliente.Text = "Cliente:"
        '
        'mtbNroCompFin
        '
        Me.mtbNroCompFin.Location = New System.Drawing.Point(865, 88)
        Me.mtbNroCompFin.Margin = New System.Windows.Forms.Padding(4)
        Me.mtbNroCompFin.Mask = "9999-99999999"
        Me.mtbNroCompFin.Name = "mtbNroCompFin"
        Me.mtbNroCompFin.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbNroCompFin.Size = New System.Drawing.Size(130, 22)
        Me.mtbNroCompFin.TabIndex = 12
        '
        'mtbNroCompIni
        '
        Me.mtbNroCompIni.Location = New System.Drawing.Point(688, 88)
        Me.mtbNroCompIni.Margin = New System.Windows.Forms.Padding(4)
        Me.mtbNroCompIni.Mask = "9999-99999999"
        Me.mtbNroCompIni.Name = "mtbNroCompIni"
        Me.mtbNroCompIni.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbNroCompIni.Size = New System.Drawing.Size(130, 22)
        Me.mtbNroCompIni.TabIndex = 11
        '
        'cmbTipoComp
        '
        Me.cmbTipoComp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoComp.FormattingEnabled = True
        Me.cmbTipoComp.Items.AddRange(New Object() {"", "Factura", "N. Crédito", "N. Débito", "Factura de Crédito MiPyME", "N. Crédito MiPyME", "N. Débito MiPyME"})
        Me.cmbTipoComp.Location = New System.Drawing.Point(616, 27)
        Me.cmbTipoComp.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTipoComp.Name = "cmbTipoComp"
        Me.cmbTipoComp.Size = New System.Drawing.Size(201, 24)
        Me.cmbTipoComp.TabIndex = 5
        '
        'cmbLetra
        '
        Me.cmbLetra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLetra.FormattingEnabled = True
        Me.cmbLetra.Items.AddRange(New Object() {"", "A", "B"})
        Me.cmbLetra.Location = New System.Drawing.Point(946, 27)
        Me.cmbLetra.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbLetra.Name = "cmbLetra"
        Me.cmbLetra.Size = New System.Drawing.Size(50, 24)
        Me.cmbLetra.TabIndex = 6
        '
        'cmbFacturador
        '
        Me.cmbFacturador.DropDownHeight = 300
        Me.cmbFacturador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFacturador.FormattingEnabled = True
        Me.cmbFacturador.IntegralHeight = False
        Me.cmbFacturador.Location = New System.Drawing.Point(113, 117)
        Me.cmbFacturador.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbFacturador.Name = "cmbFacturador"
        Me.cmbFacturador.Size = New System.Drawing.Size(378, 24)
        Me.cmbFacturador.TabIndex = 3
        '
        'cmbVendedor
        '
        Me.cmbVendedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVendedor.FormattingEnabled = True
        Me.cmbVendedor.Location = New System.Drawing.Point(113, 87)
        Me.cmbVendedor.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbVendedor.Name = "cmbVendedor"
        Me.cmbVendedor.Size = New System.Drawing.Size(378, 24)
        Me.cmbVendedor.TabIndex = 2
        '
        'cmbSucursal
        '
        Me.cmbSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSucursal.FormattingEnabled = True
        Me.cmbSucursal.Location = New System.Drawing.Point(113, 57)
        Me.cmbSucursal.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbSucursal.Name = "cmbSucursal"
        Me.cmbSucursal.Size = New System.Drawing.Size(378, 24)
        Me.cmbSucursal.TabIndex = 1
        '
        'cmbCliente
        '
        Me.cmbCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCliente.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbCliente.FormattingEnabled = True
        Me.cmbCliente.Location = New System.Drawing.Point(113, 27)
        Me.cmbCliente.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCliente.Name = "cmbCliente"
        Me.cmbCliente.Size = New System.Drawing.Size(378, 24)
        Me.cmbCliente.TabIndex = 0
        '
        'cmdFiltrar
        '
        Me.cmdFiltrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFiltrar.Location = New System.Drawing.Point(1008, 27)
        Me.cmdFiltrar.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFiltrar.Name = "cmdFiltrar"
        Me.cmdFiltrar.Size = New System.Drawing.Size(148, 36)
        Me.cmdFiltrar.TabIndex = 15
        Me.cmdFiltrar.Text = "Filtrar"
        Me.cmdFiltrar.UseVisualStyleBackColor = True
        '
        'lblHasta
        '
        Me.lblHasta.AutoSize = True
        Me.lblHasta.Location = New System.Drawing.Point(823, 61)
        Me.lblHasta.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(41, 16)
        Me.lblHasta.TabIndex = 51
        Me.lblHasta.Text = "hasta"
        '
        'gbCobrada
        '
        Me.gbCobrada.Controls.Add(Me.rbAde)
        Me.gbCobrada.Controls.Add(Me.rbTodo)
        Me.gbCobrada.Controls.Add(Me.rbCob)
        Me.gbCobrada.Location = New System.Drawing.Point(113, 138)
        Me.gbCobrada.Margin = New System.Windows.Forms.Padding(4)
        Me.gbCobrada.Name = "gbCobrada"
        Me.gbCobrada.Padding = New System.Windows.Forms.Padding(4)
        Me.gbCobrada.Size = New System.Drawing.Size(379, 41)
        Me.gbCobrada.TabIndex = 4
        Me.gbCobrada.TabStop = False
        '
        'rbAde
        '
        Me.rbAde.AutoSize = True
        Me.rbAde.Location = New System.Drawing.Point(126, 14)
        Me.rbAde.Margin = New System.Windows.Forms.Padding(4)
        Me.rbAde.Name = "rbAde"
        Me.rbAde.Size = New System.Drawing.Size(93, 20)
        Me.rbAde.TabIndex = 1
        Me.rbAde.TabStop = True
        Me.rbAde.Text = "Adeudada"
        Me.rbAde.UseVisualStyleBackColor = True
        '
        'rbTodo
        '
        Me.rbTodo.AutoSize = True
        Me.rbTodo.Checked = True
        Me.rbTodo.Location = New System.Drawing.Point(266, 14)
        Me.rbTodo.Margin = New System.Windows.Forms.Padding(4)
        Me.rbTodo.Name = "rbTodo"
        Me.rbTodo.Size = New System.Drawing.Size(62, 20)
        Me.rbTodo.TabIndex = 2
        Me.rbTodo.TabStop = True
        Me.rbTodo.Text = "Todo"
        Me.rbTodo.UseVisualStyleBackColor = True
        '
        'rbCob
        '
        Me.rbCob.AutoSize = True
        Me.rbCob.Location = New System.Drawing.Point(12, 14)
        Me.rbCob.Margin = New System.Windows.Forms.Padding(4)
        Me.rbCob.Name = "rbCob"
        Me.rbCob.Size = New System.Drawing.Size(82, 20)
        Me.rbCob.TabIndex = 0
        Me.rbCob.TabStop = True
        Me.rbCob.Text = "Cobrada"
        Me.rbCob.UseVisualStyleBackColor = True
        '
        'dsMain
        '
        Me.dsMain.DataSetName = "Main"
        Me.dsMain.Tables.AddRange(New System.Data.DataTable() {Me.dtFactura, Me.dtCliente, Me.dtSucursal, Me.dtVendedor, Me.dtFacturad, Me.dtTramCae, Me.dtTramCaeDet, Me.dtTramCaeErr})
        '
        'dtFactura
        '
        Me.dtFactura.TableName = "Factura"
        '
        'dtCliente
        '
        Me.dtCliente.TableName = "Cliente"
        '
        'dtSucursal
        '
        Me.dtSucursal.TableName = "Sucursal"
        '
        'dtVendedor
        '
        Me.dtVendedor.TableName = "Vendedor"
        '
        'dtFacturad
        '
        Me.dtFacturad.TableName = "Facturad"
        '
        'dtTramCae
        '
        Me.dtTramCae.TableName = "TramCae"
        '
        'dtTramCaeDet
        '
        Me.dtTramCaeDet.TableName = "TramCaeDet"
        '
        'dtTramCaeErr
        '
        Me.dtTramCaeErr.TableName = "TramCaeErr"
        '
        'lblCant
        '
        Me.lblCant.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCant.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.912!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCant.Location = New System.Drawing.Point(249, 305)
        Me.lblCant.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCant.Name = "lblCant"
        Me.lblCant.Size = New System.Drawing.Size(389, 25)
        Me.lblCant.TabIndex = 49
        Me.lblCant.Text = "0"
        Me.lblCant.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdObtenerCAE
        '
        Me.cmdObtenerCAE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdObtenerCAE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdObtenerCAE.Location = New System.Drawing.Point(934, 653)
        Me.cmdObtenerCAE.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdObtenerCAE.Name = "cmdObtenerCAE"
        Me.cmdObtenerCAE.Size = New System.Drawing.Size(233, 42)
        Me.cmdObtenerCAE.TabIndex = 5
        Me.cmdObtenerCAE.Text = "Tramitar"
        Me.cmdObtenerCAE.UseVisualStyleBackColor = True
        '
        'txtDescrip
        '
        Me.txtDescrip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescrip.Location = New System.Drawing.Point(116, 663)
        Me.txtDescrip.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDescrip.Name = "txtDescrip"
        Me.txtDescrip.Size = New System.Drawing.Size(346, 22)
        Me.txtDescrip.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 666)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 16)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "Descripción:"
        '
        'pbEncabezado
        '
        Me.pbEncabezado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEncabezado.BackColor = System.Drawing.Color.White
        Me.pbEncabezado.Location = New System.Drawing.Point(0, 0)
        Me.pbEncabezado.Margin = New System.Windows.Forms.Padding(4)
        Me.pbEncabezado.Name = "pbEncabezado"
        Me.pbEncabezado.Size = New System.Drawing.Size(1185, 112)
        Me.pbEncabezado.TabIndex = 57
        Me.pbEncabezado.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.Image = My.Resources.Resources.nuevo_logo
        Me.pbLogo.ImageLocation = ""
        Me.pbLogo.Location = New System.Drawing.Point(4, 4)
        Me.pbLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(159, 94)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 59
        Me.pbLogo.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(174, 64)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(396, 16)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Filtre, escriba una descripción para el tramite, y presione Tramitar"
        '
        'lblEncabezado
        '
        Me.lblEncabezado.AutoSize = True
        Me.lblEncabezado.BackColor = System.Drawing.Color.White
        Me.lblEncabezado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncabezado.Location = New System.Drawing.Point(161, 18)
        Me.lblEncabezado.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEncabezado.Name = "lblEncabezado"
        Me.lblEncabezado.Size = New System.Drawing.Size(493, 40)
        Me.lblEncabezado.TabIndex = 63
        Me.lblEncabezado.Text = "Tramitación de comprobantes"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 309)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(222, 16)
        Me.Label11.TabIndex = 81
        Me.Label11.Text = "Listado de comprobantes a tramitar:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tipo_comp
        '
        Me.tipo_comp.DataPropertyName = "tipo_comp"
        Me.tipo_comp.Frozen = True
        Me.tipo_comp.HeaderText = "Tipo Comp."
        Me.tipo_comp.Name = "tipo_comp"
        Me.tipo_comp.ReadOnly = True
        Me.tipo_comp.Width = 140
        '
        'letra
        '
        Me.letra.DataPropertyName = "letra"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.letra.DefaultCellStyle = DataGridViewCellStyle21
        Me.letra.Frozen = True
        Me.letra.HeaderText = "Letra"
        Me.letra.Name = "letra"
        Me.letra.ReadOnly = True
        Me.letra.Width = 50
        '
        'nro_comp
        '
        Me.nro_comp.DataPropertyName = "nro_comp"
        Me.nro_comp.Frozen = True
        Me.nro_comp.HeaderText = "Nro. Comp."
        Me.nro_comp.Name = "nro_comp"
        Me.nro_comp.ReadOnly = True
        Me.nro_comp.Width = 85
        '
        'fecha
        '
        Me.fecha.DataPropertyName = "fecha"
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        Me.fecha.Width = 70
        '
        'raz_social
        '
        Me.raz_social.DataPropertyName = "raz_social"
        Me.raz_social.HeaderText = "Cliente"
        Me.raz_social.Name = "raz_social"
        Me.raz_social.ReadOnly = True
        Me.raz_social.Width = 220
        '
        'totalfac
        '
        Me.totalfac.DataPropertyName = "totalfac"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "C2"
        DataGridViewCellStyle22.NullValue = Nothing
        Me.totalfac.DefaultCellStyle = DataGridViewCellStyle22
        Me.totalfac.HeaderText = "Total"
        Me.totalfac.Name = "totalfac"
        Me.totalfac.ReadOnly = True
        '
        'grabado
        '
        Me.grabado.DataPropertyName = "grabado"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "C2"
        DataGridViewCellStyle23.NullValue = Nothing
        Me.grabado.DefaultCellStyle = DataGridViewCellStyle23
        Me.grabado.HeaderText = "Neto Grabado"
        Me.grabado.Name = "grabado"
        Me.grabado.ReadOnly = True
        '
        'nograbado
        '
        Me.nograbado.DataPropertyName = "nograbado"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "C2"
        Me.nograbado.DefaultCellStyle = DataGridViewCellStyle24
        Me.nograbado.HeaderText = "Neto no grab."
        Me.nograbado.Name = "nograbado"
        Me.nograbado.ReadOnly = True
        '
        'exento
        '
        Me.exento.DataPropertyName = "exento"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "C2"
        Me.exento.DefaultCellStyle = DataGridViewCellStyle25
        Me.exento.HeaderText = "Exento"
        Me.exento.Name = "exento"
        Me.exento.ReadOnly = True
        '
        'imp_liq
        '
        Me.imp_liq.DataPropertyName = "imp_liq"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "C2"
        Me.imp_liq.DefaultCellStyle = DataGridViewCellStyle26
        Me.imp_liq.HeaderText = "Impuesto liq."
        Me.imp_liq.Name = "imp_liq"
        Me.imp_liq.ReadOnly = True
        '
        'frmFEAuthRequest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(125.0!, 125.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1185, 699)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblEncabezado)
        Me.Controls.Add(Me.pbEncabezado)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtDescrip)
        Me.Controls.Add(Me.cmdObtenerCAE)
        Me.Controls.Add(Me.gbFiltro)
        Me.Controls.Add(Me.grdFactura)
        Me.Controls.Add(Me.lblCant)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1091, 666)
        Me.Name = "frmFEAuthRequest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Soltalia Group - Web Service Factura Electrónica"
        CType(Me.grdFactura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFiltro.ResumeLayout(False)
        Me.gbFiltro.PerformLayout()
        Me.gbCobrada.ResumeLayout(False)
        Me.gbCobrada.PerformLayout()
        CType(Me.dsMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtFactura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtSucursal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVendedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtFacturad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTramCae, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTramCaeDet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTramCaeErr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdFactura As System.Windows.Forms.DataGridView
    Friend WithEvents gbFiltro As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFiltrar As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblHasta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTipoComp As System.Windows.Forms.Label
    Friend WithEvents lblLetra As System.Windows.Forms.Label
    Friend WithEvents lblFacturador As System.Windows.Forms.Label
    Friend WithEvents lblVendedor As System.Windows.Forms.Label
    Friend WithEvents lblSucursal As System.Windows.Forms.Label
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents mtbNroCompFin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbNroCompIni As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmbTipoComp As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLetra As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFacturador As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVendedor As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSucursal As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCliente As System.Windows.Forms.ComboBox
    Friend WithEvents gbCobrada As System.Windows.Forms.GroupBox
    Friend WithEvents rbCob As System.Windows.Forms.RadioButton
    Friend WithEvents rbAde As System.Windows.Forms.RadioButton
    Friend WithEvents rbTodo As System.Windows.Forms.RadioButton
    Friend WithEvents cmdBlanquea As System.Windows.Forms.Button
    Friend WithEvents mtbPeriodoFin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtbPeriodoIni As System.Windows.Forms.MaskedTextBox
    Friend WithEvents dtFactura As System.Data.DataTable
    Friend WithEvents dtCliente As System.Data.DataTable
    Friend WithEvents dtSucursal As System.Data.DataTable
    Friend WithEvents dtVendedor As System.Data.DataTable
    Friend WithEvents dtFacturad As System.Data.DataTable
    Friend WithEvents lblCant As System.Windows.Forms.Label
    Friend WithEvents mtbFecIni As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdCalFecIni As System.Windows.Forms.Button
    Friend WithEvents mtbFecFin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdCalFecFin As System.Windows.Forms.Button
    Friend WithEvents cmdObtenerCAE As System.Windows.Forms.Button
    Public WithEvents dsMain As System.Data.DataSet
    Friend WithEvents dtTramCae As System.Data.DataTable
    Friend WithEvents dtTramCaeDet As System.Data.DataTable
    Friend WithEvents dtParametr As System.Data.DataTable
    Friend WithEvents txtDescrip As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtTramCaeErr As System.Data.DataTable
    Friend WithEvents pbEncabezado As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblEncabezado As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tipo_comp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents letra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nro_comp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents raz_social As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalfac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grabado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nograbado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents exento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents imp_liq As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
