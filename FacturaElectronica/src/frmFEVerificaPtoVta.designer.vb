<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFEVerificaPtoVta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFEVerificaPtoVta))
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.lblEncabezado = New System.Windows.Forms.Label()
        Me.pbEncabezado = New System.Windows.Forms.PictureBox()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.lvPtosVta = New System.Windows.Forms.ListView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbLogo
        '
        Me.pbLogo.Image = My.Resources.Resources.nuevo_logo
        Me.pbLogo.ImageLocation = ""
        Me.pbLogo.Location = New System.Drawing.Point(7, 6)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(120, 70)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 65
        Me.pbLogo.TabStop = False
        '
        'lblEncabezado
        '
        Me.lblEncabezado.AutoSize = True
        Me.lblEncabezado.BackColor = System.Drawing.Color.White
        Me.lblEncabezado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncabezado.Location = New System.Drawing.Point(126, 16)
        Me.lblEncabezado.Name = "lblEncabezado"
        Me.lblEncabezado.Size = New System.Drawing.Size(519, 40)
        Me.lblEncabezado.TabIndex = 66
        Me.lblEncabezado.Text = "Verificación de puntos de venta"
        '
        'pbEncabezado
        '
        Me.pbEncabezado.BackColor = System.Drawing.Color.White
        Me.pbEncabezado.Location = New System.Drawing.Point(0, 0)
        Me.pbEncabezado.Name = "pbEncabezado"
        Me.pbEncabezado.Size = New System.Drawing.Size(561, 88)
        Me.pbEncabezado.TabIndex = 63
        Me.pbEncabezado.TabStop = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(164, 281)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(233, 42)
        Me.cmdRefresh.TabIndex = 70
        Me.cmdRefresh.Text = "Consultar"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'lvPtosVta
        '
        Me.lvPtosVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvPtosVta.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvPtosVta.Location = New System.Drawing.Point(12, 126)
        Me.lvPtosVta.Name = "lvPtosVta"
        Me.lvPtosVta.Size = New System.Drawing.Size(533, 142)
        Me.lvPtosVta.TabIndex = 71
        Me.lvPtosVta.TileSize = New System.Drawing.Size(520, 18)
        Me.lvPtosVta.UseCompatibleStateImageBehavior = False
        Me.lvPtosVta.View = System.Windows.Forms.View.Tile
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(133, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(255, 16)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Consulte los puntos de ventas habilitados"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 16)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "A continuación se detallan los puntos de venta habilitados"
        '
        'frmFEVerificaPtoVta
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(560, 339)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lvPtosVta)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.lblEncabezado)
        Me.Controls.Add(Me.pbEncabezado)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFEVerificaPtoVta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Norvale Sistemas - Web Service Factura Electrónica"
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblEncabezado As System.Windows.Forms.Label
    Friend WithEvents pbEncabezado As System.Windows.Forms.PictureBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents lvPtosVta As System.Windows.Forms.ListView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
