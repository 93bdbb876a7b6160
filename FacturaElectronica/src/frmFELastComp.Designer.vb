<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFELastComp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFELastComp))
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblEncabezado = New System.Windows.Forms.Label()
        Me.pbEncabezado = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTipoComp = New System.Windows.Forms.Label()
        Me.lblLetra = New System.Windows.Forms.Label()
        Me.mtbPtoVta = New System.Windows.Forms.MaskedTextBox()
        Me.cmbTipoComp = New System.Windows.Forms.ComboBox()
        Me.cmbLetra = New System.Windows.Forms.ComboBox()
        Me.cmdConsultar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUltNro = New System.Windows.Forms.TextBox()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbLogo
        '
        Me.pbLogo.Image = Global.WebServiceAFIP.My.Resources.Resources.nuevo_logo
        Me.pbLogo.Location = New System.Drawing.Point(4, 3)
        Me.pbLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(156, 91)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 65
        Me.pbLogo.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(164, 60)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(345, 16)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "Consulta del último número de comprobante autorizado"
        '
        'lblEncabezado
        '
        Me.lblEncabezado.AutoSize = True
        Me.lblEncabezado.BackColor = System.Drawing.Color.White
        Me.lblEncabezado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncabezado.Location = New System.Drawing.Point(158, 16)
        Me.lblEncabezado.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEncabezado.Name = "lblEncabezado"
        Me.lblEncabezado.Size = New System.Drawing.Size(320, 40)
        Me.lblEncabezado.TabIndex = 66
        Me.lblEncabezado.Text = "Último comprobante"
        '
        'pbEncabezado
        '
        Me.pbEncabezado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEncabezado.BackColor = System.Drawing.Color.White
        Me.pbEncabezado.Location = New System.Drawing.Point(0, 0)
        Me.pbEncabezado.Margin = New System.Windows.Forms.Padding(4)
        Me.pbEncabezado.Name = "pbEncabezado"
        Me.pbEncabezado.Size = New System.Drawing.Size(669, 108)
        Me.pbEncabezado.TabIndex = 63
        Me.pbEncabezado.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(54, 221)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 18)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "Punto de venta:"
        '
        'lblTipoComp
        '
        Me.lblTipoComp.AutoSize = True
        Me.lblTipoComp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoComp.Location = New System.Drawing.Point(54, 188)
        Me.lblTipoComp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTipoComp.Name = "lblTipoComp"
        Me.lblTipoComp.Size = New System.Drawing.Size(150, 18)
        Me.lblTipoComp.TabIndex = 78
        Me.lblTipoComp.Text = "Tipo comprobante:"
        '
        'lblLetra
        '
        Me.lblLetra.AutoSize = True
        Me.lblLetra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetra.Location = New System.Drawing.Point(451, 188)
        Me.lblLetra.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLetra.Name = "lblLetra"
        Me.lblLetra.Size = New System.Drawing.Size(51, 18)
        Me.lblLetra.TabIndex = 77
        Me.lblLetra.Text = "Letra:"
        '
        'mtbPtoVta
        '
        Me.mtbPtoVta.Location = New System.Drawing.Point(215, 219)
        Me.mtbPtoVta.Margin = New System.Windows.Forms.Padding(4)
        Me.mtbPtoVta.Mask = "9999"
        Me.mtbPtoVta.Name = "mtbPtoVta"
        Me.mtbPtoVta.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbPtoVta.Size = New System.Drawing.Size(50, 22)
        Me.mtbPtoVta.TabIndex = 3
        '
        'cmbTipoComp
        '
        Me.cmbTipoComp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoComp.FormattingEnabled = True
        Me.cmbTipoComp.Items.AddRange(New Object() {"", "Factura", "N. Crédito", "N. Débito", "Factura de Crédito MiPyME", "N. Crédito MiPyME", "N. Débito MiPyME"})
        Me.cmbTipoComp.Location = New System.Drawing.Point(215, 185)
        Me.cmbTipoComp.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTipoComp.Name = "cmbTipoComp"
        Me.cmbTipoComp.Size = New System.Drawing.Size(201, 24)
        Me.cmbTipoComp.TabIndex = 1
        '
        'cmbLetra
        '
        Me.cmbLetra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLetra.FormattingEnabled = True
        Me.cmbLetra.Items.AddRange(New Object() {"", "A", "B"})
        Me.cmbLetra.Location = New System.Drawing.Point(515, 185)
        Me.cmbLetra.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbLetra.Name = "cmbLetra"
        Me.cmbLetra.Size = New System.Drawing.Size(50, 24)
        Me.cmbLetra.TabIndex = 2
        '
        'cmdConsultar
        '
        Me.cmdConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConsultar.Location = New System.Drawing.Point(218, 298)
        Me.cmdConsultar.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdConsultar.Name = "cmdConsultar"
        Me.cmdConsultar.Size = New System.Drawing.Size(233, 42)
        Me.cmdConsultar.TabIndex = 4
        Me.cmdConsultar.Text = "Consultar"
        Me.cmdConsultar.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 129)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 16)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "A continuación ingrese los datos del comprobante a consultar"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(54, 254)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 18)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "Último autorizado:"
        '
        'txtUltNro
        '
        Me.txtUltNro.Location = New System.Drawing.Point(215, 252)
        Me.txtUltNro.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUltNro.Name = "txtUltNro"
        Me.txtUltNro.ReadOnly = True
        Me.txtUltNro.Size = New System.Drawing.Size(130, 22)
        Me.txtUltNro.TabIndex = 5
        Me.txtUltNro.TabStop = False
        '
        'frmFELastComp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(125.0!, 125.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(669, 370)
        Me.Controls.Add(Me.txtUltNro)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTipoComp)
        Me.Controls.Add(Me.lblLetra)
        Me.Controls.Add(Me.mtbPtoVta)
        Me.Controls.Add(Me.cmbTipoComp)
        Me.Controls.Add(Me.cmbLetra)
        Me.Controls.Add(Me.cmdConsultar)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblEncabezado)
        Me.Controls.Add(Me.pbEncabezado)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFELastComp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ejemplo Sistemas - Web Service Factura Electrónica"
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblEncabezado As System.Windows.Forms.Label
    Friend WithEvents pbEncabezado As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTipoComp As System.Windows.Forms.Label
    Friend WithEvents lblLetra As System.Windows.Forms.Label
    Friend WithEvents mtbPtoVta As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmbTipoComp As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLetra As System.Windows.Forms.ComboBox
    Friend WithEvents cmdConsultar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUltNro As System.Windows.Forms.TextBox
End Class
