<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrView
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
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmErrView))
        Me.cmdSalir = New System.Windows.Forms.Button
        Me.pbEncabezado = New System.Windows.Forms.PictureBox
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.lblEncabezado = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.grdTrm = New System.Windows.Forms.DataGridView
        Me.Resultado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tipo_comp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.letra = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.nro_comp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.motivo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lbR = New System.Windows.Forms.Label
        Me.lbA = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTrm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSalir
        '
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSalir.Location = New System.Drawing.Point(807, 436)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(179, 32)
        Me.cmdSalir.TabIndex = 12
        Me.cmdSalir.Text = "Cerrar"
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'pbEncabezado
        '
        Me.pbEncabezado.BackColor = System.Drawing.Color.White
        Me.pbEncabezado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbEncabezado.Location = New System.Drawing.Point(0, 0)
        Me.pbEncabezado.Name = "pbEncabezado"
        Me.pbEncabezado.Size = New System.Drawing.Size(1000, 93)
        Me.pbEncabezado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbEncabezado.TabIndex = 15
        Me.pbEncabezado.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.Image = My.Resources.Resources.nuevo_logo
        Me.pbLogo.ImageLocation = ""
        Me.pbLogo.Location = New System.Drawing.Point(7, 4)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(127, 80)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 60
        Me.pbLogo.TabStop = False
        '
        'lblEncabezado
        '
        Me.lblEncabezado.AutoSize = True
        Me.lblEncabezado.BackColor = System.Drawing.Color.White
        Me.lblEncabezado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.lblEncabezado.Location = New System.Drawing.Point(133, 16)
        Me.lblEncabezado.Name = "lblEncabezado"
        Me.lblEncabezado.Size = New System.Drawing.Size(314, 31)
        Me.lblEncabezado.TabIndex = 61
        Me.lblEncabezado.Text = "Resultado de tramitación"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(138, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(242, 13)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Consulte los resultados del proceso de tramitación"
        '
        'grdTrm
        '
        Me.grdTrm.AllowUserToAddRows = False
        Me.grdTrm.AllowUserToDeleteRows = False
        Me.grdTrm.AllowUserToOrderColumns = True
        Me.grdTrm.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdTrm.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdTrm.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTrm.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdTrm.ColumnHeadersHeight = 30
        Me.grdTrm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdTrm.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Resultado, Me.tipo_comp, Me.letra, Me.nro_comp, Me.motivo})
        Me.grdTrm.Location = New System.Drawing.Point(7, 125)
        Me.grdTrm.MultiSelect = False
        Me.grdTrm.Name = "grdTrm"
        Me.grdTrm.ReadOnly = True
        Me.grdTrm.RowHeadersWidth = 15
        Me.grdTrm.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdTrm.RowTemplate.Height = 60
        Me.grdTrm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTrm.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTrm.Size = New System.Drawing.Size(979, 280)
        Me.grdTrm.StandardTab = True
        Me.grdTrm.TabIndex = 63
        '
        'Resultado
        '
        Me.Resultado.DataPropertyName = "resultado"
        Me.Resultado.HeaderText = "Resultado"
        Me.Resultado.Name = "Resultado"
        Me.Resultado.ReadOnly = True
        Me.Resultado.Width = 80
        '
        'tipo_comp
        '
        Me.tipo_comp.DataPropertyName = "tipo_comp"
        Me.tipo_comp.HeaderText = "Tipo de comprobante"
        Me.tipo_comp.Name = "tipo_comp"
        Me.tipo_comp.ReadOnly = True
        Me.tipo_comp.Width = 150
        '
        'letra
        '
        Me.letra.DataPropertyName = "letra"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.letra.DefaultCellStyle = DataGridViewCellStyle13
        Me.letra.HeaderText = "Letra"
        Me.letra.Name = "letra"
        Me.letra.ReadOnly = True
        Me.letra.Width = 50
        '
        'nro_comp
        '
        Me.nro_comp.DataPropertyName = "nro_comp"
        Me.nro_comp.HeaderText = "Número"
        Me.nro_comp.Name = "nro_comp"
        Me.nro_comp.ReadOnly = True
        '
        'motivo
        '
        Me.motivo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.motivo.DataPropertyName = "motivo"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "C2"
        Me.motivo.DefaultCellStyle = DataGridViewCellStyle14
        Me.motivo.HeaderText = "Motivo"
        Me.motivo.Name = "motivo"
        Me.motivo.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 13)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "A"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(196, 13)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = " - Comprobante tramitado correctamente"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 13)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = " - Comprobante rechazado"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(16, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "R"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 415)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(311, 65)
        Me.GroupBox1.TabIndex = 68
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Referencias"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(263, 13)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Resultados correspondiente al proceso de tramitación:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbR)
        Me.GroupBox2.Controls.Add(Me.lbA)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(367, 415)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(311, 65)
        Me.GroupBox2.TabIndex = 69
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resumen"
        '
        'lbR
        '
        Me.lbR.AutoSize = True
        Me.lbR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbR.Location = New System.Drawing.Point(267, 40)
        Me.lbR.Name = "lbR"
        Me.lbR.Size = New System.Drawing.Size(14, 13)
        Me.lbR.TabIndex = 69
        Me.lbR.Text = "0"
        '
        'lbA
        '
        Me.lbA.AutoSize = True
        Me.lbA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbA.Location = New System.Drawing.Point(267, 21)
        Me.lbA.Name = "lbA"
        Me.lbA.Size = New System.Drawing.Size(14, 13)
        Me.lbA.TabIndex = 68
        Me.lbA.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(241, 13)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "Total de comprobantes tramitados correctamente:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(177, 13)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "Total de comprobantes rechazados:"
        '
        'frmErrView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(998, 496)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grdTrm)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdSalir)
        Me.Controls.Add(Me.lblEncabezado)
        Me.Controls.Add(Me.pbEncabezado)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmErrView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Soltalia Group - Web Service Factura Electrónica"
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTrm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents pbEncabezado As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblEncabezado As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grdTrm As System.Windows.Forms.DataGridView
    Friend WithEvents Resultado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo_comp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents letra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nro_comp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents motivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbR As System.Windows.Forms.Label
    Friend WithEvents lbA As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
